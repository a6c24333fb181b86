' Exposes remote SOAP operations as ordinary methods on a client proxy derived from
' SoapHttpClientProtocol, so callers never build or parse the XML themselves. Each operation has
' three parts: a blocking function that calls Invoke and casts the returned object array, and two
' Async overloads that call InvokeAsync. On the async path, the instance stores one completion
' delegate per operation. That delegate turns the library's InvokeCompletedEventArgs into a typed
' argument object and raises the matching completed event. Operations with a ByRef error string
' read it back from the second slot of the results array, whatever position it has in the argument
' list.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace SpycaWS
    
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Receives the outcome of an asynchronous SpycaOfertaRE_DownloadSAP call as a plain Object
        ''' and republishes it as the typed SpycaOfertaRE_DownloadSAPCompleted event. The parameter
        ''' is untyped because it has to match the callback delegate that InvokeAsync accepts.
        ''' </summary>
        Private Sub OnSpycaOfertaRE_DownloadSAPOperationCompleted(ByVal arg As Object)
            ' SpycaOfertaRE_DownloadSAPCompletedEvent is the backing delegate that VB keeps for
            ' the event, and it is Nothing while no handler is attached. RaiseEvent would already
            ' do nothing in that case, so this test only avoids building an argument object nobody
            ' will read.
            If (Not (Me.SpycaOfertaRE_DownloadSAPCompletedEvent) Is Nothing) Then
                ' The cast throws InvalidCastException for anything other than an
                ' InvokeCompletedEventArgs. That type carries the response array, any exception,
                ' the cancel flag and the caller's userState.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged. A failed or cancelled call therefore
                ' still raises the event, with Error or Cancelled set, instead of throwing inside
                ' this callback.
                RaiseEvent SpycaOfertaRE_DownloadSAPCompleted(Me, New SpycaOfertaRE_DownloadSAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/SpycaOfertaRE_Convert2EDI", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOfertaRE_Convert2EDI(ByVal iduser As String, ByVal Jerga As String) As Boolean
            ' Invoke serializes the two arguments, in array order, into the wrapped literal SOAP
            ' body described by the attribute above. It blocks until the response arrives and
            ' returns the response parts as an object array. A SOAP fault comes out of this line
            ' as an exception, not as a False result.
            Dim results() As Object = Me.Invoke("SpycaOfertaRE_Convert2EDI", New Object() {iduser, Jerga})
            ' Slot 0 always holds the operation's return value. If that slot is Nothing, CType to
            ' Boolean yields False, so an empty answer cannot be told apart from a real false.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOfertaRE_Convert2EDIAsync(ByVal iduser As String, ByVal Jerga As String)
            ' Passes Nothing as userState. Any number of calls with Nothing may be pending at
            ' once. A non-Nothing userState, however, must differ from every other pending call on
            ' this proxy, or InvokeAsync throws.
            Me.SpycaOfertaRE_Convert2EDIAsync(iduser, Jerga, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOfertaRE_Convert2EDIAsync(ByVal iduser As String, ByVal Jerga As String, ByVal userState As Object)
            ' The completion delegate is created on the first async call and then kept on the
            ' instance. Every later SpycaOfertaRE_Convert2EDI call on this proxy reports through
            ' the same handler instead of allocating a new delegate.
            If (Me.SpycaOfertaRE_Convert2EDIOperationCompleted Is Nothing) Then
                Me.SpycaOfertaRE_Convert2EDIOperationCompleted = AddressOf Me.OnSpycaOfertaRE_Convert2EDIOperationCompleted
            End If
            ' InvokeAsync returns at once. When the response, a fault or a cancellation arrives,
            ' the stored delegate is called with an InvokeCompletedEventArgs that carries this
            ' same userState, which is how a caller matches events to requests.
            Me.InvokeAsync("SpycaOfertaRE_Convert2EDI", New Object() {iduser, Jerga}, Me.SpycaOfertaRE_Convert2EDIOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Follows the same steps as the DownloadSAP handler. It does nothing while
        ''' SpycaOfertaRE_Convert2EDICompleted has no subscribers. Otherwise it wraps the outcome in
        ''' SpycaOfertaRE_Convert2EDICompletedEventArgs and raises the event from inside the
        ''' completion callback.
        ''' </summary>
        Private Sub OnSpycaOfertaRE_Convert2EDIOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOfertaRE_Convert2EDICompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOfertaRE_Convert2EDICompleted(Me, New SpycaOfertaRE_Convert2EDICompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/SpycaOferta_SAP2STD", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOferta_SAP2STD(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As System.Data.DataSet
            ' The DataTable is written into the request as XML. DataTable serialization requires a
            ' non-empty TableName, so an unnamed table makes this call throw while the request is
            ' being written.
            Dim results() As Object = Me.Invoke("SpycaOferta_SAP2STD", New Object() {iduser, Datos})
            ' The response part is deserialized into a new DataSet. A Nothing slot comes back as
            ' Nothing, and a slot of any other type makes the cast throw.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOferta_SAP2STDAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Convenience overload that supplies Nothing as userState, with the same concurrency
            ' rule as the other parameterless Async overloads.
            Me.SpycaOferta_SAP2STDAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOferta_SAP2STDAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate for SpycaOferta_SAP2STD is created lazily, like the others, and kept
            ' for the lifetime of the proxy instance.
            If (Me.SpycaOferta_SAP2STDOperationCompleted Is Nothing) Then
                Me.SpycaOferta_SAP2STDOperationCompleted = AddressOf Me.OnSpycaOferta_SAP2STDOperationCompleted
            End If
            ' The DataTable reference goes into the argument array as it is. It is serialized only
            ' later, when the request is sent, so changes made to the table before that point may
            ' end up in the request.
            Me.InvokeAsync("SpycaOferta_SAP2STD", New Object() {iduser, Datos}, Me.SpycaOferta_SAP2STDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SpycaOferta_SAP2STDCompleted only when a handler exists. The DataSet, if any,
        ''' stays inside invokeArgs.Results, which the typed argument class receives unopened.
        ''' </summary>
        Private Sub OnSpycaOferta_SAP2STDOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOferta_SAP2STDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOferta_SAP2STDCompleted(Me, New SpycaOferta_SAP2STDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/getTextoSobre", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getTextoSobre(ByVal ot As Object, ByVal ojo As Object) As String
            ' ot and ojo are typed Object, so whatever the caller supplies is placed in the
            ' request array unconverted. The XML serializer, not this method, decides how each
            ' value is written.
            Dim results() As Object = Me.Invoke("getTextoSobre", New Object() {ot, ojo})
            ' A Nothing slot converts to a Nothing String, so callers have to handle Nothing as
            ' well as text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getTextoSobreAsync(ByVal ot As Object, ByVal ojo As Object)
            ' Delegates to the three-argument overload with no userState.
            Me.getTextoSobreAsync(ot, ojo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getTextoSobreAsync(ByVal ot As Object, ByVal ojo As Object, ByVal userState As Object)
            ' Creates the getTextoSobre completion delegate on first use. Every later async call
            ' on this instance reuses it.
            If (Me.getTextoSobreOperationCompleted Is Nothing) Then
                Me.getTextoSobreOperationCompleted = AddressOf Me.OngetTextoSobreOperationCompleted
            End If
            ' The two Object arguments go into the array in the same order as in the blocking
            ' getTextoSobre, so both paths produce the same request body.
            Me.InvokeAsync("getTextoSobre", New Object() {ot, ojo}, Me.getTextoSobreOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds getTextoSobreCompletedEventArgs from the library's results and raises
        ''' getTextoSobreCompleted, skipping the work when no handler is attached.
        ''' </summary>
        Private Sub OngetTextoSobreOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTextoSobreCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTextoSobreCompleted(Me, New getTextoSobreCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/GetLiteralSolapa", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLiteralSolapa(ByVal ot As String, ByVal ojo As String, ByVal tipolente As Long) As String
            ' tipolente is boxed into the object array as a Long. Its declared type, not the type
            ' of the caller's variable, decides how it is written: an Integer 3 passed in is
            ' widened to a Long 3 before the call.
            Dim results() As Object = Me.Invoke("GetLiteralSolapa", New Object() {ot, ojo, tipolente})
            ' Slot 0 is converted to String. A missing value gives Nothing rather than an empty
            ' string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetLiteralSolapaAsync(ByVal ot As String, ByVal ojo As String, ByVal tipolente As Long)
            ' Forwards all three arguments plus a Nothing userState.
            Me.GetLiteralSolapaAsync(ot, ojo, tipolente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetLiteralSolapaAsync(ByVal ot As String, ByVal ojo As String, ByVal tipolente As Long, ByVal userState As Object)
            ' The GetLiteralSolapa callback is set once per instance and shared by all of its
            ' async calls.
            If (Me.GetLiteralSolapaOperationCompleted Is Nothing) Then
                Me.GetLiteralSolapaOperationCompleted = AddressOf Me.OnGetLiteralSolapaOperationCompleted
            End If
            ' Argument order here must match the blocking version. The server binds parts by their
            ' position in this array under the declared parameter style.
            Me.InvokeAsync("GetLiteralSolapa", New Object() {ot, ojo, tipolente}, Me.GetLiteralSolapaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes the outcome as GetLiteralSolapaCompleted when a subscriber is present.
        ''' </summary>
        Private Sub OnGetLiteralSolapaOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLiteralSolapaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLiteralSolapaCompleted(Me, New GetLiteralSolapaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/ConsultaLoteFromOtOjo", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLoteFromOtOjo(ByRef mError As String, ByVal ot As String, ByVal ojo As String) As String
            ' mError travels in both directions. Its current value is sent as the first request
            ' part, and the server's value is returned separately in the response array.
            Dim results() As Object = Me.Invoke("ConsultaLoteFromOtOjo", New Object() {mError, ot, ojo})
            ' The response array lists the return value first and then the ByRef parameters in
            ' declared order. mError therefore sits in slot 1 even though it is the first
            ' argument: a reply with lot X and error Y gives results(0) = X and results(1) = Y.
            mError = CType(results(1),String)
            ' The out value is stored before the return, so the caller's variable is updated even
            ' though only the lot string is returned.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteFromOtOjoAsync(ByVal mError As String, ByVal ot As String, ByVal ojo As String)
            ' The async overloads take mError ByVal, so the caller's variable is never updated on
            ' this path. The server's error text reaches the caller only through the results held
            ' by the completed event.
            Me.ConsultaLoteFromOtOjoAsync(mError, ot, ojo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteFromOtOjoAsync(ByVal mError As String, ByVal ot As String, ByVal ojo As String, ByVal userState As Object)
            ' The ConsultaLoteFromOtOjo completion delegate is created once and reused on this
            ' instance.
            If (Me.ConsultaLoteFromOtOjoOperationCompleted Is Nothing) Then
                Me.ConsultaLoteFromOtOjoOperationCompleted = AddressOf Me.OnConsultaLoteFromOtOjoOperationCompleted
            End If
            ' mError is still sent as the first request part here, matching the blocking call's
            ' layout.
            Me.InvokeAsync("ConsultaLoteFromOtOjo", New Object() {mError, ot, ojo}, Me.ConsultaLoteFromOtOjoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the results, including the returned error text in the second slot, into
        ''' ConsultaLoteFromOtOjoCompletedEventArgs and raises the event.
        ''' </summary>
        Private Sub OnConsultaLoteFromOtOjoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaLoteFromOtOjoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLoteFromOtOjoCompleted(Me, New ConsultaLoteFromOtOjoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/RelacionaLoteConOperario_Spyca", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RelacionaLoteConOperario_Spyca(ByVal lote As String, ByVal operario As String, ByRef mError As String) As Boolean
            ' Here mError is the last of three arguments, yet the response still places it right
            ' after the return value.
            Dim results() As Object = Me.Invoke("RelacionaLoteConOperario_Spyca", New Object() {lote, operario, mError})
            ' mError is overwritten before the Boolean is returned. After the call the variable
            ' holds whatever the server sent back, Nothing included.
            mError = CType(results(1),String)
            ' A Nothing return slot reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RelacionaLoteConOperario_SpycaAsync(ByVal lote As String, ByVal operario As String, ByVal mError As String)
            ' Supplies Nothing as userState. The mError passed in is sent, but it is not updated.
            Me.RelacionaLoteConOperario_SpycaAsync(lote, operario, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RelacionaLoteConOperario_SpycaAsync(ByVal lote As String, ByVal operario As String, ByVal mError As String, ByVal userState As Object)
            ' The RelacionaLoteConOperario_Spyca delegate is set up lazily, once per proxy.
            If (Me.RelacionaLoteConOperario_SpycaOperationCompleted Is Nothing) Then
                Me.RelacionaLoteConOperario_SpycaOperationCompleted = AddressOf Me.OnRelacionaLoteConOperario_SpycaOperationCompleted
            End If
            ' The three arguments are listed in the same order as in the blocking call, so both
            ' paths send identical requests.
            Me.InvokeAsync("RelacionaLoteConOperario_Spyca", New Object() {lote, operario, mError}, Me.RelacionaLoteConOperario_SpycaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RelacionaLoteConOperario_SpycaCompleted with the Boolean and error text still
        ''' packed in invokeArgs.Results.
        ''' </summary>
        Private Sub OnRelacionaLoteConOperario_SpycaOperationCompleted(ByVal arg As Object)
            If (Not (Me.RelacionaLoteConOperario_SpycaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RelacionaLoteConOperario_SpycaCompleted(Me, New RelacionaLoteConOperario_SpycaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/SalidaLoteHornoDurcap_Spyca", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalidaLoteHornoDurcap_Spyca(ByVal Horno As String, ByVal Lote As String, ByRef mError As String) As Boolean
            ' Horno comes before Lote, so swapping the two strings at a call site sends each value
            ' under the wrong part without any compile error, because both are String.
            Dim results() As Object = Me.Invoke("SalidaLoteHornoDurcap_Spyca", New Object() {Horno, Lote, mError})
            ' Reads the server's error text from slot 1 before returning the Boolean.
            mError = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalidaLoteHornoDurcap_SpycaAsync(ByVal Horno As String, ByVal Lote As String, ByVal mError As String)
            ' Forwards to the four-argument overload with no userState.
            Me.SalidaLoteHornoDurcap_SpycaAsync(Horno, Lote, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalidaLoteHornoDurcap_SpycaAsync(ByVal Horno As String, ByVal Lote As String, ByVal mError As String, ByVal userState As Object)
            ' Lazily creates and keeps the SalidaLoteHornoDurcap_Spyca completion delegate.
            If (Me.SalidaLoteHornoDurcap_SpycaOperationCompleted Is Nothing) Then
                Me.SalidaLoteHornoDurcap_SpycaOperationCompleted = AddressOf Me.OnSalidaLoteHornoDurcap_SpycaOperationCompleted
            End If
            ' The operation-name string, not the method name, picks the server operation this
            ' request reaches.
            Me.InvokeAsync("SalidaLoteHornoDurcap_Spyca", New Object() {Horno, Lote, mError}, Me.SalidaLoteHornoDurcap_SpycaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SalidaLoteHornoDurcap_SpycaCompleted only when someone listens.
        ''' </summary>
        Private Sub OnSalidaLoteHornoDurcap_SpycaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalidaLoteHornoDurcap_SpycaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalidaLoteHornoDurcap_SpycaCompleted(Me, New SalidaLoteHornoDurcap_SpycaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/EntradaLoteHornoDurcap_Spyca", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EntradaLoteHornoDurcap_Spyca(ByVal Horno As String, ByVal Lote As String, ByRef mError As String) As Boolean
            ' Same signature and result layout as SalidaLoteHornoDurcap_Spyca, differing only in
            ' the operation name sent. Editing that string alone would silently redirect this
            ' method to the other server operation.
            Dim results() As Object = Me.Invoke("EntradaLoteHornoDurcap_Spyca", New Object() {Horno, Lote, mError})
            ' mError takes the value from slot 1, the first ByRef part after the return value.
            mError = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EntradaLoteHornoDurcap_SpycaAsync(ByVal Horno As String, ByVal Lote As String, ByVal mError As String)
            ' Passes Nothing as userState to the full overload.
            Me.EntradaLoteHornoDurcap_SpycaAsync(Horno, Lote, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EntradaLoteHornoDurcap_SpycaAsync(ByVal Horno As String, ByVal Lote As String, ByVal mError As String, ByVal userState As Object)
            ' The EntradaLoteHornoDurcap_Spyca delegate is created once per instance.
            If (Me.EntradaLoteHornoDurcap_SpycaOperationCompleted Is Nothing) Then
                Me.EntradaLoteHornoDurcap_SpycaOperationCompleted = AddressOf Me.OnEntradaLoteHornoDurcap_SpycaOperationCompleted
            End If
            ' InvokeAsync queues the request and returns immediately. Results arrive only through
            ' the callback below.
            Me.InvokeAsync("EntradaLoteHornoDurcap_Spyca", New Object() {Horno, Lote, mError}, Me.EntradaLoteHornoDurcap_SpycaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Republishes the outcome as EntradaLoteHornoDurcap_SpycaCompleted when a handler exists.
        ''' </summary>
        Private Sub OnEntradaLoteHornoDurcap_SpycaOperationCompleted(ByVal arg As Object)
            If (Not (Me.EntradaLoteHornoDurcap_SpycaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EntradaLoteHornoDurcap_SpycaCompleted(Me, New EntradaLoteHornoDurcap_SpycaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/SalidaLoteDEMaquinaAR_Spyca", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SalidaLoteDEMaquinaAR_Spyca(ByVal corona As Integer, ByVal maquinaAR As String, ByRef mError As String) As Boolean
            ' corona is boxed as an Integer. Under Option Strict Off, a Long or Double at the call
            ' site is narrowed implicitly and throws OverflowException when out of Integer range.
            Dim results() As Object = Me.Invoke("SalidaLoteDEMaquinaAR_Spyca", New Object() {corona, maquinaAR, mError})
            ' Stores the returned error text from slot 1.
            mError = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SalidaLoteDEMaquinaAR_SpycaAsync(ByVal corona As Integer, ByVal maquinaAR As String, ByVal mError As String)
            ' Forwards with no userState.
            Me.SalidaLoteDEMaquinaAR_SpycaAsync(corona, maquinaAR, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SalidaLoteDEMaquinaAR_SpycaAsync(ByVal corona As Integer, ByVal maquinaAR As String, ByVal mError As String, ByVal userState As Object)
            ' Sets up the SalidaLoteDEMaquinaAR_Spyca callback once and reuses it.
            If (Me.SalidaLoteDEMaquinaAR_SpycaOperationCompleted Is Nothing) Then
                Me.SalidaLoteDEMaquinaAR_SpycaOperationCompleted = AddressOf Me.OnSalidaLoteDEMaquinaAR_SpycaOperationCompleted
            End If
            ' The argument order corona, maquinaAR, mError must stay aligned with the blocking
            ' call.
            Me.InvokeAsync("SalidaLoteDEMaquinaAR_Spyca", New Object() {corona, maquinaAR, mError}, Me.SalidaLoteDEMaquinaAR_SpycaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises SalidaLoteDEMaquinaAR_SpycaCompleted with the unopened results array.
        ''' </summary>
        Private Sub OnSalidaLoteDEMaquinaAR_SpycaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SalidaLoteDEMaquinaAR_SpycaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SalidaLoteDEMaquinaAR_SpycaCompleted(Me, New SalidaLoteDEMaquinaAR_SpycaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/IntroduceLoteEnMaquinaAR_Spyca", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IntroduceLoteEnMaquinaAR_Spyca(ByVal Lote As String, ByVal corona As Integer, ByVal maquinaAR As String, ByRef mError As String) As Boolean
            ' Four request parts in declared order, with mError last. The response still carries
            ' mError in slot 1, after the Boolean in slot 0.
            Dim results() As Object = Me.Invoke("IntroduceLoteEnMaquinaAR_Spyca", New Object() {Lote, corona, maquinaAR, mError})
            ' The caller's mError is replaced by the server's value, even when that value is
            ' Nothing.
            mError = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IntroduceLoteEnMaquinaAR_SpycaAsync(ByVal Lote As String, ByVal corona As Integer, ByVal maquinaAR As String, ByVal mError As String)
            ' Supplies Nothing as userState.
            Me.IntroduceLoteEnMaquinaAR_SpycaAsync(Lote, corona, maquinaAR, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IntroduceLoteEnMaquinaAR_SpycaAsync(ByVal Lote As String, ByVal corona As Integer, ByVal maquinaAR As String, ByVal mError As String, ByVal userState As Object)
            ' The IntroduceLoteEnMaquinaAR_Spyca delegate is built once per instance.
            If (Me.IntroduceLoteEnMaquinaAR_SpycaOperationCompleted Is Nothing) Then
                Me.IntroduceLoteEnMaquinaAR_SpycaOperationCompleted = AddressOf Me.OnIntroduceLoteEnMaquinaAR_SpycaOperationCompleted
            End If
            ' Sends the same four parts as the blocking method, including the caller's mError.
            Me.InvokeAsync("IntroduceLoteEnMaquinaAR_Spyca", New Object() {Lote, corona, maquinaAR, mError}, Me.IntroduceLoteEnMaquinaAR_SpycaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the results into IntroduceLoteEnMaquinaAR_SpycaCompletedEventArgs and raises the
        ''' event if subscribed.
        ''' </summary>
        Private Sub OnIntroduceLoteEnMaquinaAR_SpycaOperationCompleted(ByVal arg As Object)
            If (Not (Me.IntroduceLoteEnMaquinaAR_SpycaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent IntroduceLoteEnMaquinaAR_SpycaCompleted(Me, New IntroduceLoteEnMaquinaAR_SpycaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/getLoteForChasis", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getLoteForChasis(ByVal chasis As String, ByRef mError As String) As String
            ' chasis is sent first and mError second. The response returns the lot in slot 0 and
            ' the error text in slot 1.
            Dim results() As Object = Me.Invoke("getLoteForChasis", New Object() {chasis, mError})
            ' Writes the error text back into the caller's variable before the lot string is
            ' returned.
            mError = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getLoteForChasisAsync(ByVal chasis As String, ByVal mError As String)
            ' Forwards with a Nothing userState.
            Me.getLoteForChasisAsync(chasis, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getLoteForChasisAsync(ByVal chasis As String, ByVal mError As String, ByVal userState As Object)
            ' The getLoteForChasis callback is created once and then reused.
            If (Me.getLoteForChasisOperationCompleted Is Nothing) Then
                Me.getLoteForChasisOperationCompleted = AddressOf Me.OngetLoteForChasisOperationCompleted
            End If
            ' Queues the request and returns. The lot string appears only in the event's results.
            Me.InvokeAsync("getLoteForChasis", New Object() {chasis, mError}, Me.getLoteForChasisOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getLoteForChasisCompleted when a handler is attached.
        ''' </summary>
        Private Sub OngetLoteForChasisOperationCompleted(ByVal arg As Object)
            If (Not (Me.getLoteForChasisCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getLoteForChasisCompleted(Me, New getLoteForChasisCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("spyca.example/SpycaWS/ExtraeLenteDeLoteTratamientos", RequestNamespace:="spyca.example/SpycaWS", ResponseNamespace:="spyca.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ExtraeLenteDeLoteTratamientos(ByRef mError As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String) As Boolean
            ' mError is the first of four arguments. As in ConsultaLoteFromOtOjo, its returned
            ' value is still read from slot 1, not slot 0.
            Dim results() As Object = Me.Invoke("ExtraeLenteDeLoteTratamientos", New Object() {mError, ot, ojo, Lote})
            ' Updates mError before the Boolean is returned, so both values reflect the same
            ' response.
            mError = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ExtraeLenteDeLoteTratamientosAsync(ByVal mError As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String)
            ' Passes Nothing as userState.
            Me.ExtraeLenteDeLoteTratamientosAsync(mError, ot, ojo, Lote, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ExtraeLenteDeLoteTratamientosAsync(ByVal mError As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String, ByVal userState As Object)
            ' Creates the ExtraeLenteDeLoteTratamientos delegate once per instance.
            If (Me.ExtraeLenteDeLoteTratamientosOperationCompleted Is Nothing) Then
                Me.ExtraeLenteDeLoteTratamientosOperationCompleted = AddressOf Me.OnExtraeLenteDeLoteTratamientosOperationCompleted
            End If
            ' Argument order mError, ot, ojo, Lote matches the blocking call's request layout.
            Me.InvokeAsync("ExtraeLenteDeLoteTratamientos", New Object() {mError, ot, ojo, Lote}, Me.ExtraeLenteDeLoteTratamientosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Last of the completion handlers. It raises ExtraeLenteDeLoteTratamientosCompleted with
        ''' the raw results only when a handler exists.
        ''' </summary>
        Private Sub OnExtraeLenteDeLoteTratamientosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ExtraeLenteDeLoteTratamientosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExtraeLenteDeLoteTratamientosCompleted(Me, New ExtraeLenteDeLoteTratamientosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
