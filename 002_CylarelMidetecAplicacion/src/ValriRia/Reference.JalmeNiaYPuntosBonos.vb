' Wraps a remote SOAP web service as a client proxy. Each operation has a blocking method that
' calls Invoke and unpacks the returned object array, plus two Async overloads that start
' InvokeAsync and report back through a Completed event. On the blocking path the return value
' sits at results(0) and any ByRef parameters follow it in declaration order, so callers get
' updated strings, arrays or objects back through those arguments. On the asynchronous path each
' operation reuses one lazily created callback, which turns InvokeCompletedEventArgs into an
' operation-specific event argument; CancelAsync stops a pending call by its userState. The
' remaining classes are XML-serializable shapes exchanged with the service: a message and
' return-code pair, bonus point rows with their wrapper, and a measurement record with numeric
' values and a base64 image.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValriRia
    
    Partial Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Document/literal wrapped binding: the arguments travel as child elements of one request
        ''' element, and the reply wraps the return value together with the ByRef list. Invoke finds
        ''' this attribute by the method name string it is given, so renaming this method also means
        ''' changing that string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/ObtienePlantillaLorsaRex", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtienePlantillaLorsaRex(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByRef oListaFicheros() As clsFicheroFactura) As String
            ' Blocks until the reply arrives. The current oListaFicheros is serialized into the
            ' request as well, and a SOAP fault surfaces here as a thrown SoapException rather
            ' than as a return value.
            Dim results() As Object = Me.Invoke("ObtienePlantillaLorsaRex", New Object() {cliente, sIP, sIdioma, oListaFicheros})
            ' results(1) is the list from the reply. It replaces the caller's array reference
            ' outright and is not merged with what was sent.
            oListaFicheros = CType(results(1),clsFicheroFactura())
            ' Index 0 is always the operation's own return value, whatever the number of ByRef
            ' parameters.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Shorter overload that passes Nothing as userState, so handlers of the Completed event
        ''' see a Nothing UserState for calls started this way.
        ''' </summary>
        Public Overloads Sub ObtienePlantillaLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura)
            Me.ObtienePlantillaLorsaRexAsync(cliente, sIP, sIdioma, oListaFicheros, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. oListaFicheros is ByVal here, so the list returned by
        ''' the service reaches the caller only through the Completed event's arguments and never
        ''' through this parameter.
        ''' </summary>
        Public Overloads Sub ObtienePlantillaLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal oListaFicheros() As clsFicheroFactura, ByVal userState As Object)
            ' The callback delegate is created on first use and stored, so every later
            ' asynchronous call to this operation reuses the same instance.
            If (Me.ObtienePlantillaLorsaRexOperationCompleted Is Nothing) Then
                Me.ObtienePlantillaLorsaRexOperationCompleted = AddressOf Me.OnObtienePlantillaLorsaRexOperationCompleted
            End If
            ' userState is handed back unchanged in the Completed event, and it is the key
            ' CancelAsync uses to find this pending call.
            Me.InvokeAsync("ObtienePlantillaLorsaRex", New Object() {cliente, sIP, sIdioma, oListaFicheros}, Me.ObtienePlantillaLorsaRexOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, whether it succeeded, failed or was cancelled. Error and
        ''' Cancelled are copied into the event arguments instead of being thrown.
        ''' </summary>
        Private Sub OnObtienePlantillaLorsaRexOperationCompleted(ByVal arg As Object)
            ' ObtienePlantillaLorsaRexCompletedEvent is the backing delegate Visual Basic creates
            ' for the event. When no handler is attached, the result is dropped without notice.
            If (Not (Me.ObtienePlantillaLorsaRexCompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing InvokeCompletedEventArgs as the callback
                ' argument.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results keeps the same layout as the blocking call: index 0 holds the returned
                ' string and index 1 holds the file list.
                RaiseEvent ObtienePlantillaLorsaRexCompleted(Me, New ObtienePlantillaLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped shape as ObtienePlantillaLorsaRex, with sNum_Exp as an extra argument
        ''' before the ByRef list. Invoke matches the argument array to the declared parameters by
        ''' position, so the order below must follow this signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/ObtieneDiagnosticoLorsaRex", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtieneDiagnosticoLorsaRex(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sNum_Exp As String, ByRef oListaFicheros() As clsFicheroFactura) As String
            ' Five values go out, and only oListaFicheros among them is also read back.
            Dim results() As Object = Me.Invoke("ObtieneDiagnosticoLorsaRex", New Object() {cliente, sIP, sIdioma, sNum_Exp, oListaFicheros})
            ' The returned list overwrites the caller's reference, exactly as in
            ' ObtienePlantillaLorsaRex.
            oListaFicheros = CType(results(1),clsFicheroFactura())
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ObtieneDiagnosticoLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sNum_Exp As String, ByVal oListaFicheros() As clsFicheroFactura)
            Me.ObtieneDiagnosticoLorsaRexAsync(cliente, sIP, sIdioma, sNum_Exp, oListaFicheros, Nothing)
        End Sub
        
        ''' <summary>
        ''' oListaFicheros is sent but cannot be updated here. The returned list appears only in the
        ''' event arguments, at Results index 1.
        ''' </summary>
        Public Overloads Sub ObtieneDiagnosticoLorsaRexAsync(ByVal cliente As String, ByVal sIP As String, ByVal sIdioma As String, ByVal sNum_Exp As String, ByVal oListaFicheros() As clsFicheroFactura, ByVal userState As Object)
            ' Lazily stores this operation's own callback, kept apart from the other operations'
            ' delegates.
            If (Me.ObtieneDiagnosticoLorsaRexOperationCompleted Is Nothing) Then
                Me.ObtieneDiagnosticoLorsaRexOperationCompleted = AddressOf Me.OnObtieneDiagnosticoLorsaRexOperationCompleted
            End If
            Me.InvokeAsync("ObtieneDiagnosticoLorsaRex", New Object() {cliente, sIP, sIdioma, sNum_Exp, oListaFicheros}, Me.ObtieneDiagnosticoLorsaRexOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtieneDiagnosticoLorsaRexOperationCompleted(ByVal arg As Object)
            ' Without subscribers to ObtieneDiagnosticoLorsaRexCompleted, the completed result is
            ' discarded.
            If (Not (Me.ObtieneDiagnosticoLorsaRexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtieneDiagnosticoLorsaRexCompleted(Me, New ObtieneDiagnosticoLorsaRexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value is a structured clsRespuesta, and the extra output is a single
        ''' clsDatosCliente object instead of an array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/autenticar_OFTALMOLOGO", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function autenticar_OFTALMOLOGO(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByRef oDatosCliente As clsDatosCliente) As clsRespuesta
            ' oDatosCliente is serialized into the request too, so whatever it holds on entry is
            ' sent.
            Dim results() As Object = Me.Invoke("autenticar_OFTALMOLOGO", New Object() {Cliente, password, sIdioma, oDatosCliente})
            ' The caller's oDatosCliente is replaced by the instance read from the reply.
            oDatosCliente = CType(results(1),clsDatosCliente)
            ' The status object at index 0 is returned separately from the client data at index 1.
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub autenticar_OFTALMOLOGOAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oDatosCliente As clsDatosCliente)
            Me.autenticar_OFTALMOLOGOAsync(Cliente, password, sIdioma, oDatosCliente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form, in which the returned clsDatosCliente is available only through the
        ''' event's Results at index 1.
        ''' </summary>
        Public Overloads Sub autenticar_OFTALMOLOGOAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oDatosCliente As clsDatosCliente, ByVal userState As Object)
            If (Me.autenticar_OFTALMOLOGOOperationCompleted Is Nothing) Then
                Me.autenticar_OFTALMOLOGOOperationCompleted = AddressOf Me.Onautenticar_OFTALMOLOGOOperationCompleted
            End If
            ' Argument order here matches the blocking call, because both forms are matched by
            ' position against the same declared parameters.
            Me.InvokeAsync("autenticar_OFTALMOLOGO", New Object() {Cliente, password, sIdioma, oDatosCliente}, Me.autenticar_OFTALMOLOGOOperationCompleted, userState)
        End Sub
        
        Private Sub Onautenticar_OFTALMOLOGOOperationCompleted(ByVal arg As Object)
            ' Unsubscribed completions are ignored, as for the other operations.
            If (Not (Me.autenticar_OFTALMOLOGOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent autenticar_OFTALMOLOGOCompleted(Me, New autenticar_OFTALMOLOGOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Upload-only operation: oListaDatos is ByVal, so the reply carries only the clsRespuesta,
        ''' and index 0 is the one entry read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/UploadDatosJalmeNia", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UploadDatosJalmeNia(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oListaDatos() As clsLecturaJalmeNia) As clsRespuesta
            ' Each clsLecturaJalmeNia is serialized in full, including value-type fields the
            ' caller never set. Those fields go out as their defaults, such as 0 or the minimum
            ' Date.
            Dim results() As Object = Me.Invoke("UploadDatosJalmeNia", New Object() {Cliente, password, sIdioma, oListaDatos})
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub UploadDatosJalmeNiaAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oListaDatos() As clsLecturaJalmeNia)
            Me.UploadDatosJalmeNiaAsync(Cliente, password, sIdioma, oListaDatos, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event for this operation carries only the status object in Results.
        ''' </summary>
        Public Overloads Sub UploadDatosJalmeNiaAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oListaDatos() As clsLecturaJalmeNia, ByVal userState As Object)
            If (Me.UploadDatosJalmeNiaOperationCompleted Is Nothing) Then
                Me.UploadDatosJalmeNiaOperationCompleted = AddressOf Me.OnUploadDatosJalmeNiaOperationCompleted
            End If
            Me.InvokeAsync("UploadDatosJalmeNia", New Object() {Cliente, password, sIdioma, oListaDatos}, Me.UploadDatosJalmeNiaOperationCompleted, userState)
        End Sub
        
        Private Sub OnUploadDatosJalmeNiaOperationCompleted(ByVal arg As Object)
            ' Checks UploadDatosJalmeNiaCompletedEvent before building event arguments, so no work
            ' is done without a listener.
            If (Not (Me.UploadDatosJalmeNiaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UploadDatosJalmeNiaCompleted(Me, New UploadDatosJalmeNiaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameter list as UploadDatosJalmeNia, but oListaDatos is ByRef, so the readings
        ''' come back in that argument and the status comes back as the return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/DescargaLecturasDatosJalmeNia", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DescargaLecturasDatosJalmeNia(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByRef oListaDatos() As clsLecturaJalmeNia) As clsRespuesta
            ' The array passed in is sent as part of the request even though this call is used to
            ' receive data.
            Dim results() As Object = Me.Invoke("DescargaLecturasDatosJalmeNia", New Object() {Cliente, password, sIdioma, oListaDatos})
            ' results(1) becomes the caller's new array of readings, replacing the reference the
            ' caller passed in.
            oListaDatos = CType(results(1),clsLecturaJalmeNia())
            Return CType(results(0),clsRespuesta)
        End Function
        
        Public Overloads Sub DescargaLecturasDatosJalmeNiaAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oListaDatos() As clsLecturaJalmeNia)
            Me.DescargaLecturasDatosJalmeNiaAsync(Cliente, password, sIdioma, oListaDatos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form. The downloaded readings sit at Results index 1 of the Completed event
        ''' arguments.
        ''' </summary>
        Public Overloads Sub DescargaLecturasDatosJalmeNiaAsync(ByVal Cliente As String, ByVal password As String, ByVal sIdioma As String, ByVal oListaDatos() As clsLecturaJalmeNia, ByVal userState As Object)
            If (Me.DescargaLecturasDatosJalmeNiaOperationCompleted Is Nothing) Then
                Me.DescargaLecturasDatosJalmeNiaOperationCompleted = AddressOf Me.OnDescargaLecturasDatosJalmeNiaOperationCompleted
            End If
            Me.InvokeAsync("DescargaLecturasDatosJalmeNia", New Object() {Cliente, password, sIdioma, oListaDatos}, Me.DescargaLecturasDatosJalmeNiaOperationCompleted, userState)
        End Sub
        
        Private Sub OnDescargaLecturasDatosJalmeNiaOperationCompleted(ByVal arg As Object)
            ' Returns silently when nothing handles DescargaLecturasDatosJalmeNiaCompleted.
            If (Not (Me.DescargaLecturasDatosJalmeNiaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DescargaLecturasDatosJalmeNiaCompleted(Me, New DescargaLecturasDatosJalmeNiaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Simplest operation: one string in and one string out, with no ByRef values, so
        ''' results(0) is the whole reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/RenovarPasswordAlroza", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RenovarPasswordAlroza(ByVal usuario As String) As String
            Dim results() As Object = Me.Invoke("RenovarPasswordAlroza", New Object() {usuario})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RenovarPasswordAlrozaAsync(ByVal usuario As String)
            Me.RenovarPasswordAlrozaAsync(usuario, Nothing)
        End Sub
        
        ''' <summary>
        ''' The single string argument and the userState are the only inputs, so the event's Results
        ''' holds just the returned string.
        ''' </summary>
        Public Overloads Sub RenovarPasswordAlrozaAsync(ByVal usuario As String, ByVal userState As Object)
            If (Me.RenovarPasswordAlrozaOperationCompleted Is Nothing) Then
                Me.RenovarPasswordAlrozaOperationCompleted = AddressOf Me.OnRenovarPasswordAlrozaOperationCompleted
            End If
            Me.InvokeAsync("RenovarPasswordAlroza", New Object() {usuario}, Me.RenovarPasswordAlrozaOperationCompleted, userState)
        End Sub
        
        Private Sub OnRenovarPasswordAlrozaOperationCompleted(ByVal arg As Object)
            ' Completion is raised only when a handler is attached.
            If (Not (Me.RenovarPasswordAlrozaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RenovarPasswordAlrozaCompleted(Me, New RenovarPasswordAlrozaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven string filters go out in this exact order. The reply is one
        ''' respuestaListaDetallePuntosBonos that bundles the detail rows with a status, instead of
        ''' returning them through ByRef parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarListaDetallePuntosBonos", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarListaDetallePuntosBonos(ByVal cliente_manager As String, ByVal bono As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String) As respuestaListaDetallePuntosBonos
            ' Swapping two of these same-typed strings would still compile, so their order has to
            ' be checked by eye against the signature.
            Dim results() As Object = Me.Invoke("BuscarListaDetallePuntosBonos", New Object() {cliente_manager, bono, org_ventas, canal, sector, sIP, sIdioma})
            ' The whole result object arrives at index 0.
            Return CType(results(0),respuestaListaDetallePuntosBonos)
        End Function
        
        Public Overloads Sub BuscarListaDetallePuntosBonosAsync(ByVal cliente_manager As String, ByVal bono As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String)
            Me.BuscarListaDetallePuntosBonosAsync(cliente_manager, bono, org_ventas, canal, sector, sIP, sIdioma, Nothing)
        End Sub
        
        ''' <summary>
        ''' The event's Results holds the single wrapper object at index 0.
        ''' </summary>
        Public Overloads Sub BuscarListaDetallePuntosBonosAsync(ByVal cliente_manager As String, ByVal bono As String, ByVal org_ventas As String, ByVal canal As String, ByVal sector As String, ByVal sIP As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.BuscarListaDetallePuntosBonosOperationCompleted Is Nothing) Then
                Me.BuscarListaDetallePuntosBonosOperationCompleted = AddressOf Me.OnBuscarListaDetallePuntosBonosOperationCompleted
            End If
            Me.InvokeAsync("BuscarListaDetallePuntosBonos", New Object() {cliente_manager, bono, org_ventas, canal, sector, sIP, sIdioma}, Me.BuscarListaDetallePuntosBonosOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarListaDetallePuntosBonosOperationCompleted(ByVal arg As Object)
            ' Only raised when BuscarListaDetallePuntosBonosCompletedEvent has subscribers.
            If (Not (Me.BuscarListaDetallePuntosBonosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarListaDetallePuntosBonosCompleted(Me, New BuscarListaDetallePuntosBonosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation with two ByRef parameters. sHTML is ByRef although it sits among
        ''' ByVal arguments, so its value is sent and a new one comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://VALRIRIA.es/BuscarImagenesCaso", RequestNamespace:="http://VALRIRIA.es/", ResponseNamespace:="http://VALRIRIA.es/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscarImagenesCaso(ByVal cliente As String, ByVal caso As String, ByVal hash As String, ByRef sHTML As String, ByVal sIP As String, ByVal sIdioma As String, ByRef B64Imagen() As String) As Boolean
            ' The current contents of sHTML and B64Imagen are part of the request as well as slots
            ' for the reply.
            Dim results() As Object = Me.Invoke("BuscarImagenesCaso", New Object() {cliente, caso, hash, sHTML, sIP, sIdioma, B64Imagen})
            ' Returned ByRef values are numbered in the order the ByRef parameters are declared,
            ' not by argument position. sHTML, the fourth argument, is results(1), and B64Imagen,
            ' the seventh, is results(2).
            sHTML = CType(results(1),String)
            ' Each element is a base64 string. It is not decoded to bytes here.
            B64Imagen = CType(results(2),String())
            ' The Boolean outcome is at index 0, ahead of both ByRef values.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub BuscarImagenesCasoAsync(ByVal cliente As String, ByVal caso As String, ByVal hash As String, ByVal sHTML As String, ByVal sIP As String, ByVal sIdioma As String, ByVal B64Imagen() As String)
            Me.BuscarImagenesCasoAsync(cliente, caso, hash, sHTML, sIP, sIdioma, B64Imagen, Nothing)
        End Sub
        
        ''' <summary>
        ''' In this form neither sHTML nor B64Imagen can be updated. The event's Results holds three
        ''' entries: the Boolean, the HTML string and the image array.
        ''' </summary>
        Public Overloads Sub BuscarImagenesCasoAsync(ByVal cliente As String, ByVal caso As String, ByVal hash As String, ByVal sHTML As String, ByVal sIP As String, ByVal sIdioma As String, ByVal B64Imagen() As String, ByVal userState As Object)
            If (Me.BuscarImagenesCasoOperationCompleted Is Nothing) Then
                Me.BuscarImagenesCasoOperationCompleted = AddressOf Me.OnBuscarImagenesCasoOperationCompleted
            End If
            Me.InvokeAsync("BuscarImagenesCaso", New Object() {cliente, caso, hash, sHTML, sIP, sIdioma, B64Imagen}, Me.BuscarImagenesCasoOperationCompleted, userState)
        End Sub
        
        Private Sub OnBuscarImagenesCasoOperationCompleted(ByVal arg As Object)
            ' No handler means the three-part result is discarded.
            If (Not (Me.BuscarImagenesCasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscarImagenesCasoCompleted(Me, New BuscarImagenesCasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base implementation. Passing the same userState given to an Async call
        ''' cancels that call, and its Completed event then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Reports whether a URL points at a host named localhost, compared without regard to case,
        ''' on port 1024 or above. Example: localhost on port 8080 gives True, while localhost with
        ''' no explicit http port uses 80 and gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing URL returns False before any parsing is attempted.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for text that is not an absolute URI, so
            ' relative or malformed values leave this method as exceptions rather than False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Status shape returned by several operations: a message text plus a return string. XmlInclude
    ''' registers clsFicheroFactura with the serializer so that it can appear where a clsRespuesta
    ''' is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsFicheroFactura))>  _
    Public Class clsRespuesta
        
        ''' <summary>
        ''' Holds the Mensaje element text. It is Nothing when the reply omits that element.
        ''' </summary>
        Private mensajeField As String
        
        ''' <summary>
        ''' Backs sRetorno. The value is kept as text, so any numeric or flag meaning has to be
        ''' parsed by the caller.
        ''' </summary>
        Private sRetornoField As String
        
        Public Property Mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
            End Set
        End Property
        
        Public Property sRetorno() As String
            Get
                Return Me.sRetornoField
            End Get
            Set
                Me.sRetornoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One bonus points detail row. Every field, including PUNTOS and IMPORTE, is a string, so the
    ''' XML text arrives unparsed and callers must convert it themselves, choosing the culture for
    ''' any separators.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsDetallePuntosBono
        
        Private bONOField As String
        
        Private jERGA_EDIField As String
        
        ''' <summary>
        ''' Points are stored as raw text, so no numeric validation happens on read or write.
        ''' </summary>
        Private pUNTOSField As String
        
        ''' <summary>
        ''' The amount is also raw text. A value such as "12,50" or "12.50" is kept exactly as
        ''' received.
        ''' </summary>
        Private iMPORTEField As String
        
        Private dESC_EDIField As String
        
        Private cLIENTEField As String
        
        Public Property BONO() As String
            Get
                Return Me.bONOField
            End Get
            Set
                Me.bONOField = value
            End Set
        End Property
        
        Public Property JERGA_EDI() As String
            Get
                Return Me.jERGA_EDIField
            End Get
            Set
                Me.jERGA_EDIField = value
            End Set
        End Property
        
        Public Property PUNTOS() As String
            Get
                Return Me.pUNTOSField
            End Get
            Set
                Me.pUNTOSField = value
            End Set
        End Property
        
        Public Property IMPORTE() As String
            Get
                Return Me.iMPORTEField
            End Get
            Set
                Me.iMPORTEField = value
            End Set
        End Property
        
        Public Property DESC_EDI() As String
            Get
                Return Me.dESC_EDIField
            End Get
            Set
                Me.dESC_EDIField = value
            End Set
        End Property
        
        Public Property CLIENTE() As String
            Get
                Return Me.cLIENTEField
            End Get
            Set
                Me.cLIENTEField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply of BuscarListaDetallePuntosBonos, pairing the detail rows with a status object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class respuestaListaDetallePuntosBonos
        
        ''' <summary>
        ''' XmlSerializer leaves this array as Nothing when the reply has no list element, so
        ''' callers should test it before iterating.
        ''' </summary>
        Private listaRespuestaDetallePuntosBonosField() As clsDetallePuntosBono
        
        ''' <summary>
        ''' Status of the lookup, returned alongside the rows in the same reply.
        ''' </summary>
        Private respuestaField As clsRespuesta
        
        Public Property listaRespuestaDetallePuntosBonos() As clsDetallePuntosBono()
            Get
                Return Me.listaRespuestaDetallePuntosBonosField
            End Get
            Set
                Me.listaRespuestaDetallePuntosBonosField = value
            End Set
        End Property
        
        Public Property Respuesta() As clsRespuesta
            Get
                Return Me.respuestaField
            End Get
            Set
                Me.respuestaField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Measurement record exchanged by UploadDatosJalmeNia and DescargaLecturasDatosJalmeNia.
    ''' String fields may be Nothing, but the Date, Integer and Decimal fields are value types that
    ''' always hold a value, so an unset field looks the same as a real zero.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.9136"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://VALRIRIA.es/")>  _
    Public Class clsLecturaJalmeNia
        
        Private iD_JOBField As String
        
        Private identificadorField As String
        
        Private tipoAparatoField As String
        
        Private oMAField As String
        
        ''' <summary>
        ''' Serialized as an xs:dateTime. When left unset it holds Date.MinValue and is still sent.
        ''' </summary>
        Private fechaField As Date
        
        Private referenciaField As String
        
        Private nombreField As String
        
        ''' <summary>
        ''' Whole-number identifier that defaults to 0 when not assigned.
        ''' </summary>
        Private iDTrazadorField As Integer
        
        ''' <summary>
        ''' XmlSerializer writes Decimal values in invariant format, so 63.5 goes out as "63.5"
        ''' whatever the local culture.
        ''' </summary>
        Private dist_interpupilarField As Decimal
        
        Private dNP_ODField As Decimal
        
        Private dNP_OIField As Decimal
        
        Private altura_Montaje_ODField As Decimal
        
        Private altura_Montaje_OIField As Decimal
        
        ''' <summary>
        ''' Diametro is text, unlike the Decimal measurements around it, so it travels exactly as
        ''' stored with no numeric formatting.
        ''' </summary>
        Private diametroField As String
        
        Private distancia_Vertice_ODField As Decimal
        
        Private distancia_Vertice_OIField As Decimal
        
        Private altura_pasillo_ODField As Decimal
        
        Private calibreField As Decimal
        
        Private puenteField As Decimal
        
        Private alturaBoxingField As Decimal
        
        Private curva_BaseField As Decimal
        
        ''' <summary>
        ''' Both angles are held as whole numbers, so any fractional part has to be dealt with
        ''' before assignment.
        ''' </summary>
        Private anguloPantoscopicoField As Integer
        
        Private angulo_envolvenciaField As Integer
        
        ''' <summary>
        ''' Raw image bytes. This field is Nothing when no image has been set.
        ''' </summary>
        Private imagenField() As Byte
        
        Public Property ID_JOB() As String
            Get
                Return Me.iD_JOBField
            End Get
            Set
                Me.iD_JOBField = value
            End Set
        End Property
        
        Public Property Identificador() As String
            Get
                Return Me.identificadorField
            End Get
            Set
                Me.identificadorField = value
            End Set
        End Property
        
        Public Property tipoAparato() As String
            Get
                Return Me.tipoAparatoField
            End Get
            Set
                Me.tipoAparatoField = value
            End Set
        End Property
        
        Public Property OMA() As String
            Get
                Return Me.oMAField
            End Get
            Set
                Me.oMAField = value
            End Set
        End Property
        
        Public Property Fecha() As Date
            Get
                Return Me.fechaField
            End Get
            Set
                Me.fechaField = value
            End Set
        End Property
        
        Public Property Referencia() As String
            Get
                Return Me.referenciaField
            End Get
            Set
                Me.referenciaField = value
            End Set
        End Property
        
        Public Property Nombre() As String
            Get
                Return Me.nombreField
            End Get
            Set
                Me.nombreField = value
            End Set
        End Property
        
        Public Property IDTrazador() As Integer
            Get
                Return Me.iDTrazadorField
            End Get
            Set
                Me.iDTrazadorField = value
            End Set
        End Property
        
        Public Property Dist_interpupilar() As Decimal
            Get
                Return Me.dist_interpupilarField
            End Get
            Set
                Me.dist_interpupilarField = value
            End Set
        End Property
        
        Public Property DNP_OD() As Decimal
            Get
                Return Me.dNP_ODField
            End Get
            Set
                Me.dNP_ODField = value
            End Set
        End Property
        
        Public Property DNP_OI() As Decimal
            Get
                Return Me.dNP_OIField
            End Get
            Set
                Me.dNP_OIField = value
            End Set
        End Property
        
        Public Property Altura_Montaje_OD() As Decimal
            Get
                Return Me.altura_Montaje_ODField
            End Get
            Set
                Me.altura_Montaje_ODField = value
            End Set
        End Property
        
        Public Property Altura_Montaje_OI() As Decimal
            Get
                Return Me.altura_Montaje_OIField
            End Get
            Set
                Me.altura_Montaje_OIField = value
            End Set
        End Property
        
        Public Property Diametro() As String
            Get
                Return Me.diametroField
            End Get
            Set
                Me.diametroField = value
            End Set
        End Property
        
        Public Property Distancia_Vertice_OD() As Decimal
            Get
                Return Me.distancia_Vertice_ODField
            End Get
            Set
                Me.distancia_Vertice_ODField = value
            End Set
        End Property
        
        Public Property Distancia_Vertice_OI() As Decimal
            Get
                Return Me.distancia_Vertice_OIField
            End Get
            Set
                Me.distancia_Vertice_OIField = value
            End Set
        End Property
        
        Public Property Altura_pasillo_OD() As Decimal
            Get
                Return Me.altura_pasillo_ODField
            End Get
            Set
                Me.altura_pasillo_ODField = value
            End Set
        End Property
        
        Public Property Calibre() As Decimal
            Get
                Return Me.calibreField
            End Get
            Set
                Me.calibreField = value
            End Set
        End Property
        
        Public Property Puente() As Decimal
            Get
                Return Me.puenteField
            End Get
            Set
                Me.puenteField = value
            End Set
        End Property
        
        Public Property AlturaBoxing() As Decimal
            Get
                Return Me.alturaBoxingField
            End Get
            Set
                Me.alturaBoxingField = value
            End Set
        End Property
        
        Public Property Curva_Base() As Decimal
            Get
                Return Me.curva_BaseField
            End Get
            Set
                Me.curva_BaseField = value
            End Set
        End Property
        
        Public Property AnguloPantoscopico() As Integer
            Get
                Return Me.anguloPantoscopicoField
            End Get
            Set
                Me.anguloPantoscopicoField = value
            End Set
        End Property
        
        Public Property Angulo_envolvencia() As Integer
            Get
                Return Me.angulo_envolvenciaField
            End Get
            Set
                Me.angulo_envolvenciaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary makes the byte array travel as base64 text inside the element and
        ''' be decoded back to bytes on read. For example, a 3-byte array becomes 4 characters and a
        ''' 4-byte array becomes 8 with padding.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Imagen() As Byte()
            Get
                Return Me.imagenField
            End Get
            Set
                Me.imagenField = value
            End Set
        End Property
    End Class
End Namespace
