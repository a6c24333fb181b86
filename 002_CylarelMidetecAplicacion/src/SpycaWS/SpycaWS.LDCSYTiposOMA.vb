' Wraps a set of remote SOAP operations so callers can run each one either blocking or in the
' background. Each operation has three parts that work together. A synchronous function passes its
' arguments to the inherited Invoke and casts the first element of the returned array. A pair of
' Async overloads hands the same arguments to InvokeAsync with a cached callback delegate. A
' private completion handler wraps the outcome in an operation-specific event args object and
' raises the matching Completed event. All requests use document/literal wrapped messages under
' one request and response namespace, and each callback delegate is created on first asynchronous
' use and reused afterwards.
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
        ''' The SOAP action and namespaces here must match what the service publishes. With Wrapped
        ''' style the arguments sit inside one element named after the operation, and each parameter
        ''' name becomes a child element name, so renaming the method or its parameters changes the
        ''' XML that is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaProv_TEST", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaProv_TEST(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable) As System.Data.DataSet
            ' Invoke blocks until the response arrives, and a SOAP fault surfaces here as an
            ' exception rather than a return value. The arguments are matched to the parameters by
            ' position, so the array order must follow the parameter list.
            Dim results() As Object = Me.Invoke("SpycaProv_TEST", New Object() {iduser, sql, Datos})
            ' The response array holds the return value first. With no ByRef parameters nothing
            ' else is needed, so only index 0 is read and cast to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with no user token, so the Completed handler
        ''' receives Nothing in UserState.
        ''' </summary>
        Public Overloads Sub SpycaProv_TESTAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaProv_TESTAsync(iduser, sql, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' A distinct userState lets the Completed handler match each result to the call that
        ''' started it, and lets CancelAsync target this particular call.
        ''' </summary>
        Public Overloads Sub SpycaProv_TESTAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is built only once and stored in the field, so later calls
            ' reuse the same SendOrPostCallback instead of allocating a new one.
            If (Me.SpycaProv_TESTOperationCompleted Is Nothing) Then
                Me.SpycaProv_TESTOperationCompleted = AddressOf Me.OnSpycaProv_TESTOperationCompleted
            End If
            ' InvokeAsync returns at once and the request runs in the background. The callback is
            ' posted through the synchronization context captured at call time, so a call started
            ' on a UI thread completes on that thread.
            Me.InvokeAsync("SpycaProv_TEST", New Object() {iduser, sql, Datos}, Me.SpycaProv_TESTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the background outcome from the base class; arg carries the results array, any
        ''' exception, the cancelled flag and the caller's token.
        ''' </summary>
        Private Sub OnSpycaProv_TESTOperationCompleted(ByVal arg As Object)
            ' SpycaProv_TESTCompletedEvent is the hidden delegate field Visual Basic creates for
            ' the SpycaProv_TESTCompleted event. When no handler is attached it is Nothing, and
            ' the outcome, including any error, goes unreported.
            If (Not (Me.SpycaProv_TESTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a failed or
                ' cancelled call still raises the event, and handlers must check Error and
                ' Cancelled before using the result.
                RaiseEvent SpycaProv_TESTCompleted(Me, New SpycaProv_TESTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a user id and an IP string and expects an Integer back; both parameter names
        ''' appear as element names in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_GetProtocol", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_GetProtocol(ByVal iduser As String, ByVal IP As String) As Integer
            ' Both strings are sent exactly as given, with no checking or formatting of the IP
            ' value on this side.
            Dim results() As Object = Me.Invoke("SpycaLDCS_GetProtocol", New Object() {iduser, IP})
            ' The deserializer builds element 0 from the declared Integer return type, so this
            ' CType only unboxes it.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Starts the protocol lookup without a user token.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_GetProtocolAsync(ByVal iduser As String, ByVal IP As String)
            Me.SpycaLDCS_GetProtocolAsync(iduser, IP, Nothing)
        End Sub
        
        ''' <summary>
        ''' Full asynchronous form of the protocol lookup, taking an optional token for correlating
        ''' the result.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_GetProtocolAsync(ByVal iduser As String, ByVal IP As String, ByVal userState As Object)
            ' The GetProtocol callback field is shared by every asynchronous GetProtocol call made
            ' on this instance.
            If (Me.SpycaLDCS_GetProtocolOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_GetProtocolOperationCompleted = AddressOf Me.OnSpycaLDCS_GetProtocolOperationCompleted
            End If
            ' The arguments are listed in the same order as in the synchronous call, so both paths
            ' produce the same request body.
            Me.InvokeAsync("SpycaLDCS_GetProtocol", New Object() {iduser, IP}, Me.SpycaLDCS_GetProtocolOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when a background GetProtocol call finishes, whether it succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnSpycaLDCS_GetProtocolOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLDCS_GetProtocolCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result stays inside invokeArgs.Results and is handed to subscribers
                ' through the event args object.
                RaiseEvent SpycaLDCS_GetProtocolCompleted(Me, New SpycaLDCS_GetProtocolCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mixes input-only and ByRef parameters. The parameter order defines both the request
        ''' elements and the positions of the output values in the response, so reordering the
        ''' parameters breaks the index mapping below.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_ProcesarTrabajo", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_ProcesarTrabajo(ByVal iduser As String, ByVal idMachine As Integer, ByVal IPMaquina As String, ByVal datosIN As String, ByRef datosOUT As String, ByRef dataError As String, ByRef iAnswerPort As Integer, ByVal tipoMaquinaPorOjo As Boolean, ByVal AnularAnuladas As Boolean, ByVal MaquinasProhibidas As String) As Integer
            ' The incoming values of the ByRef parameters datosOUT, dataError and iAnswerPort are
            ' sent in the request too. All three are overwritten from the response.
            Dim results() As Object = Me.Invoke("SpycaLDCS_ProcesarTrabajo", New Object() {iduser, idMachine, IPMaquina, datosIN, datosOUT, dataError, iAnswerPort, tipoMaquinaPorOjo, AnularAnuladas, MaquinasProhibidas})
            ' The response lists the return value first, then each ByRef parameter in declaration
            ' order. For a reply of {3, "A", "B", 8080}, the method sets datosOUT to "A",
            ' dataError to "B" and iAnswerPort to 8080, then returns 3.
            datosOUT = CType(results(1),String)
            ' dataError is replaced from index 2, whatever value it held before the call.
            dataError = CType(results(2),String)
            ' iAnswerPort comes from index 3 and is unboxed to Integer in the same way as the
            ' return value.
            iAnswerPort = CType(results(3),Integer)
            ' The ByRef assignments above run before the return value is read, so if one of those
            ' casts throws, the caller's variables may already be partly updated.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' The asynchronous overloads take datosOUT, dataError and iAnswerPort ByVal because a
        ''' background call cannot write back into the caller's variables. Their new values arrive
        ''' only through the Completed event.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_ProcesarTrabajoAsync(ByVal iduser As String, ByVal idMachine As Integer, ByVal IPMaquina As String, ByVal datosIN As String, ByVal datosOUT As String, ByVal dataError As String, ByVal iAnswerPort As Integer, ByVal tipoMaquinaPorOjo As Boolean, ByVal AnularAnuladas As Boolean, ByVal MaquinasProhibidas As String)
            Me.SpycaLDCS_ProcesarTrabajoAsync(iduser, idMachine, IPMaquina, datosIN, datosOUT, dataError, iAnswerPort, tipoMaquinaPorOjo, AnularAnuladas, MaquinasProhibidas, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same ten values as the synchronous call, plus a token that is handed back unchanged on
        ''' completion.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_ProcesarTrabajoAsync(ByVal iduser As String, ByVal idMachine As Integer, ByVal IPMaquina As String, ByVal datosIN As String, ByVal datosOUT As String, ByVal dataError As String, ByVal iAnswerPort As Integer, ByVal tipoMaquinaPorOjo As Boolean, ByVal AnularAnuladas As Boolean, ByVal MaquinasProhibidas As String, ByVal userState As Object)
            ' The ProcesarTrabajo callback is assigned the first time any asynchronous
            ' ProcesarTrabajo call is made on this proxy.
            If (Me.SpycaLDCS_ProcesarTrabajoOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_ProcesarTrabajoOperationCompleted = AddressOf Me.OnSpycaLDCS_ProcesarTrabajoOperationCompleted
            End If
            ' The returned array, holding the result followed by the two output strings and the
            ' port in order, reaches the handler unchanged through
            ' InvokeCompletedEventArgs.Results.
            Me.InvokeAsync("SpycaLDCS_ProcesarTrabajo", New Object() {iduser, idMachine, IPMaquina, datosIN, datosOUT, dataError, iAnswerPort, tipoMaquinaPorOjo, AnularAnuladas, MaquinasProhibidas}, Me.SpycaLDCS_ProcesarTrabajoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion point for background ProcesarTrabajo calls.
        ''' </summary>
        Private Sub OnSpycaLDCS_ProcesarTrabajoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLDCS_ProcesarTrabajoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must take the return value and the three output values from the event
                ' args, since no caller variables are updated on the asynchronous path.
                RaiseEvent SpycaLDCS_ProcesarTrabajoCompleted(Me, New SpycaLDCS_ProcesarTrabajoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a user id and a reader IP string and returns an Integer, the same type that
        ''' SpycaLDCS_InventarioCubeta and SpycaLDCS_InicializarCubeta take as their RFID parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_Get_RFID", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_Get_RFID(ByVal iduser As String, ByVal IP_Lector As String) As Integer
            ' Sends two string elements in parameter order and waits for the reply.
            Dim results() As Object = Me.Invoke("SpycaLDCS_Get_RFID", New Object() {iduser, IP_Lector})
            ' Unboxes the Integer result from index 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Overload without a token for callers that run one RFID read at a time.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_Get_RFIDAsync(ByVal iduser As String, ByVal IP_Lector As String)
            Me.SpycaLDCS_Get_RFIDAsync(iduser, IP_Lector, Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form of the RFID read.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_Get_RFIDAsync(ByVal iduser As String, ByVal IP_Lector As String, ByVal userState As Object)
            ' The Get_RFID callback is created on first use and kept in its own field, separate
            ' from the other operations' callbacks.
            If (Me.SpycaLDCS_Get_RFIDOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_Get_RFIDOperationCompleted = AddressOf Me.OnSpycaLDCS_Get_RFIDOperationCompleted
            End If
            ' Passes the same two strings as the blocking call, in the same order.
            Me.InvokeAsync("SpycaLDCS_Get_RFID", New Object() {iduser, IP_Lector}, Me.SpycaLDCS_Get_RFIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the base class when the RFID read completes.
        ''' </summary>
        Private Sub OnSpycaLDCS_Get_RFIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLDCS_Get_RFIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer read stays in Results until a handler reads it through the event
                ' args.
                RaiseEvent SpycaLDCS_Get_RFIDCompleted(Me, New SpycaLDCS_Get_RFIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the other LDCS operations, this one takes no user id, only the Integer RFID, and
        ''' returns a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_InventarioCubeta", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_InventarioCubeta(ByVal RFID As Integer) As String
            ' A single-element argument array carries the RFID value.
            Dim results() As Object = Me.Invoke("SpycaLDCS_InventarioCubeta", New Object() {RFID})
            ' Takes the String from index 0; a nil element in the response yields Nothing here.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts the inventory query with no token.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_InventarioCubetaAsync(ByVal RFID As Integer)
            Me.SpycaLDCS_InventarioCubetaAsync(RFID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form of the inventory query.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_InventarioCubetaAsync(ByVal RFID As Integer, ByVal userState As Object)
            ' The inventory callback field is set once and reused by later inventory queries on
            ' this instance.
            If (Me.SpycaLDCS_InventarioCubetaOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_InventarioCubetaOperationCompleted = AddressOf Me.OnSpycaLDCS_InventarioCubetaOperationCompleted
            End If
            ' The RFID is the only argument, so the array has one element.
            Me.InvokeAsync("SpycaLDCS_InventarioCubeta", New Object() {RFID}, Me.SpycaLDCS_InventarioCubetaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised path for a finished inventory query.
        ''' </summary>
        Private Sub OnSpycaLDCS_InventarioCubetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLDCS_InventarioCubetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result is forwarded inside Results together with any error.
                RaiseEvent SpycaLDCS_InventarioCubetaCompleted(Me, New SpycaLDCS_InventarioCubetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five inputs: user id, job string, RFID integer, reader IP and a Boolean flag. The
        ''' Integer result is the only value returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_InicializarCubeta", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_InicializarCubeta(ByVal iduser As String, ByVal Job As String, ByVal RFID As Integer, ByVal IP_Lector As String, ByVal AutorizarPasoCubeta As Boolean) As Integer
            ' The array keeps Job before RFID, matching the parameter order and hence the element
            ' order in the wrapped request.
            Dim results() As Object = Me.Invoke("SpycaLDCS_InicializarCubeta", New Object() {iduser, Job, RFID, IP_Lector, AutorizarPasoCubeta})
            ' Unboxes the Integer outcome of the initialisation from index 0.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Token-free overload; all five inputs pass straight through.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_InicializarCubetaAsync(ByVal iduser As String, ByVal Job As String, ByVal RFID As Integer, ByVal IP_Lector As String, ByVal AutorizarPasoCubeta As Boolean)
            Me.SpycaLDCS_InicializarCubetaAsync(iduser, Job, RFID, IP_Lector, AutorizarPasoCubeta, Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form of the initialisation.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_InicializarCubetaAsync(ByVal iduser As String, ByVal Job As String, ByVal RFID As Integer, ByVal IP_Lector As String, ByVal AutorizarPasoCubeta As Boolean, ByVal userState As Object)
            ' The InicializarCubeta callback is assigned lazily, like every other operation's
            ' callback.
            If (Me.SpycaLDCS_InicializarCubetaOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_InicializarCubetaOperationCompleted = AddressOf Me.OnSpycaLDCS_InicializarCubetaOperationCompleted
            End If
            ' The Boolean flag is sent as the fifth element, mirroring the synchronous call.
            Me.InvokeAsync("SpycaLDCS_InicializarCubeta", New Object() {iduser, Job, RFID, IP_Lector, AutorizarPasoCubeta}, Me.SpycaLDCS_InicializarCubetaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion point for a background initialisation.
        ''' </summary>
        Private Sub OnSpycaLDCS_InicializarCubetaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLDCS_InicializarCubetaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the raw Results array, in which the Integer outcome sits
                ' at index 0.
                RaiseEvent SpycaLDCS_InicializarCubetaCompleted(Me, New SpycaLDCS_InicializarCubetaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless lookup that returns a DataSet; the request contains only the operation's
        ''' wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_TiposDatos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_TiposDatos() As System.Data.DataSet
            ' New Object(-1) {} creates an empty array: in Visual Basic the bound is the last
            ' index, so -1 means no elements.
            Dim results() As Object = Me.Invoke("SpycaOMA_TiposDatos", New Object(-1) {})
            ' The DataSet is taken from index 0 as returned by the deserializer.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the TiposDatos lookup with no token.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposDatosAsync()
            Me.SpycaOMA_TiposDatosAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form of the TiposDatos lookup.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposDatosAsync(ByVal userState As Object)
            ' Its callback is created on first asynchronous use.
            If (Me.SpycaOMA_TiposDatosOperationCompleted Is Nothing) Then
                Me.SpycaOMA_TiposDatosOperationCompleted = AddressOf Me.OnSpycaOMA_TiposDatosOperationCompleted
            End If
            ' Sends an empty argument array, as the synchronous form does.
            Me.InvokeAsync("SpycaOMA_TiposDatos", New Object(-1) {}, Me.SpycaOMA_TiposDatosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the TiposDatos lookup ends.
        ''' </summary>
        Private Sub OnSpycaOMA_TiposDatosOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOMA_TiposDatosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers obtain the DataSet from the event args after checking Error and
                ' Cancelled.
                RaiseEvent SpycaOMA_TiposDatosCompleted(Me, New SpycaOMA_TiposDatosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless lookup returning a DataSet, with its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_TiposOjos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_TiposOjos() As System.Data.DataSet
            ' No arguments are sent, so the array is empty.
            Dim results() As Object = Me.Invoke("SpycaOMA_TiposOjos", New Object(-1) {})
            ' Index 0 holds the DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Token-free start of the TiposOjos lookup.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposOjosAsync()
            Me.SpycaOMA_TiposOjosAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking start of the TiposOjos lookup.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposOjosAsync(ByVal userState As Object)
            ' The TiposOjos callback is cached in its own field.
            If (Me.SpycaOMA_TiposOjosOperationCompleted Is Nothing) Then
                Me.SpycaOMA_TiposOjosOperationCompleted = AddressOf Me.OnSpycaOMA_TiposOjosOperationCompleted
            End If
            ' Empty argument array, matching the blocking form.
            Me.InvokeAsync("SpycaOMA_TiposOjos", New Object(-1) {}, Me.SpycaOMA_TiposOjosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of the TiposOjos lookup.
        ''' </summary>
        Private Sub OnSpycaOMA_TiposOjosOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOMA_TiposOjosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome to TiposOjos subscribers.
                RaiseEvent SpycaOMA_TiposOjosCompleted(Me, New SpycaOMA_TiposOjosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless DataSet lookup for categories.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_TiposCategorias", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_TiposCategorias() As System.Data.DataSet
            ' Empty argument array for a parameterless operation.
            Dim results() As Object = Me.Invoke("SpycaOMA_TiposCategorias", New Object(-1) {})
            ' Casts index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the categories lookup with no token.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposCategoriasAsync()
            Me.SpycaOMA_TiposCategoriasAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking start of the categories lookup.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposCategoriasAsync(ByVal userState As Object)
            ' The callback field for categories is filled only when it is still Nothing.
            If (Me.SpycaOMA_TiposCategoriasOperationCompleted Is Nothing) Then
                Me.SpycaOMA_TiposCategoriasOperationCompleted = AddressOf Me.OnSpycaOMA_TiposCategoriasOperationCompleted
            End If
            ' Background request with no arguments.
            Me.InvokeAsync("SpycaOMA_TiposCategorias", New Object(-1) {}, Me.SpycaOMA_TiposCategoriasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of the categories lookup.
        ''' </summary>
        Private Sub OnSpycaOMA_TiposCategoriasOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOMA_TiposCategoriasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Outcome forwarded as SpycaOMA_TiposCategoriasCompletedEventArgs.
                RaiseEvent SpycaOMA_TiposCategoriasCompleted(Me, New SpycaOMA_TiposCategoriasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A separate parameterless operation from SpycaOMA_TiposCategorias, with its own action
        ''' and callback, also returning a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_TiposCategoriasExclusivo", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_TiposCategoriasExclusivo() As System.Data.DataSet
            ' Sends no arguments.
            Dim results() As Object = Me.Invoke("SpycaOMA_TiposCategoriasExclusivo", New Object(-1) {})
            ' Casts index 0 to DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Token-free start.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposCategoriasExclusivoAsync()
            Me.SpycaOMA_TiposCategoriasExclusivoAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking start.
        ''' </summary>
        Public Overloads Sub SpycaOMA_TiposCategoriasExclusivoAsync(ByVal userState As Object)
            ' Callback cached on first use, independently of SpycaOMA_TiposCategorias.
            If (Me.SpycaOMA_TiposCategoriasExclusivoOperationCompleted Is Nothing) Then
                Me.SpycaOMA_TiposCategoriasExclusivoOperationCompleted = AddressOf Me.OnSpycaOMA_TiposCategoriasExclusivoOperationCompleted
            End If
            ' Background request with an empty argument array.
            Me.InvokeAsync("SpycaOMA_TiposCategoriasExclusivo", New Object(-1) {}, Me.SpycaOMA_TiposCategoriasExclusivoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of the exclusive categories lookup.
        ''' </summary>
        Private Sub OnSpycaOMA_TiposCategoriasExclusivoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOMA_TiposCategoriasExclusivoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the DataSet result, error and cancel state.
                RaiseEvent SpycaOMA_TiposCategoriasExclusivoCompleted(Me, New SpycaOMA_TiposCategoriasExclusivoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two DataTables alongside the strings and the machine id. Each DataTable is written
        ''' into the request with its schema, so the message grows with the size of the tables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_GetOMAOT", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_GetOMAOT(ByVal iduser As String, ByVal Pedido As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable) As String
            ' The seven arguments follow the parameter order, with the two tables last.
            Dim results() As Object = Me.Invoke("SpycaOMA_GetOMAOT", New Object() {iduser, Pedido, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas})
            ' The String result is read from index 0.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Token-free overload passing all seven inputs through.
        ''' </summary>
        Public Overloads Sub SpycaOMA_GetOMAOTAsync(ByVal iduser As String, ByVal Pedido As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable)
            Me.SpycaOMA_GetOMAOTAsync(iduser, Pedido, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas, Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form of GetOMAOT.
        ''' </summary>
        Public Overloads Sub SpycaOMA_GetOMAOTAsync(ByVal iduser As String, ByVal Pedido As String, ByVal idMachine As Integer, ByVal IPmaquina As String, ByVal MaquinasPosibles As String, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable, ByVal userState As Object)
            ' The GetOMAOT callback is created once per proxy instance.
            If (Me.SpycaOMA_GetOMAOTOperationCompleted Is Nothing) Then
                Me.SpycaOMA_GetOMAOTOperationCompleted = AddressOf Me.OnSpycaOMA_GetOMAOTOperationCompleted
            End If
            ' The same tables are serialised in the background request, so changing them before
            ' the call completes may affect what is sent.
            Me.InvokeAsync("SpycaOMA_GetOMAOT", New Object() {iduser, Pedido, idMachine, IPmaquina, MaquinasPosibles, EtiquetasValidas, EtiquetasEliminadas}, Me.SpycaOMA_GetOMAOTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of GetOMAOT.
        ''' </summary>
        Private Sub OnSpycaOMA_GetOMAOTOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaOMA_GetOMAOTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result and any error reach subscribers through the event args.
                RaiseEvent SpycaOMA_GetOMAOTCompleted(Me, New SpycaOMA_GetOMAOTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless call returning a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/GetVersion", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVersion() As String
            ' Empty argument array.
            Dim results() As Object = Me.Invoke("GetVersion", New Object(-1) {})
            ' Returns the String from index 0, or Nothing if the element is nil.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Token-free start of GetVersion.
        ''' </summary>
        Public Overloads Sub GetVersionAsync()
            Me.GetVersionAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking start of GetVersion.
        ''' </summary>
        Public Overloads Sub GetVersionAsync(ByVal userState As Object)
            ' The GetVersion callback is cached in its own field.
            If (Me.GetVersionOperationCompleted Is Nothing) Then
                Me.GetVersionOperationCompleted = AddressOf Me.OnGetVersionOperationCompleted
            End If
            ' Background request with no arguments.
            Me.InvokeAsync("GetVersion", New Object(-1) {}, Me.GetVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of GetVersion.
        ''' </summary>
        Private Sub OnGetVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result stays in Results for the handler.
                RaiseEvent GetVersionCompleted(Me, New GetVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes one string and returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/estaAnulada", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function estaAnulada(ByVal OT As String) As Boolean
            ' The single argument is wrapped in a one-element array.
            Dim results() As Object = Me.Invoke("estaAnulada", New Object() {OT})
            ' Unboxes the Boolean result from index 0.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Token-free start of estaAnulada.
        ''' </summary>
        Public Overloads Sub estaAnuladaAsync(ByVal OT As String)
            Me.estaAnuladaAsync(OT, Nothing)
        End Sub
        
        ''' <summary>
        ''' Token-taking form; the token identifies which OT value a completed result belongs to.
        ''' </summary>
        Public Overloads Sub estaAnuladaAsync(ByVal OT As String, ByVal userState As Object)
            ' The estaAnulada callback is created on first use.
            If (Me.estaAnuladaOperationCompleted Is Nothing) Then
                Me.estaAnuladaOperationCompleted = AddressOf Me.OnestaAnuladaOperationCompleted
            End If
            ' Sends the same single string as the blocking form.
            Me.InvokeAsync("estaAnulada", New Object() {OT}, Me.estaAnuladaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion of estaAnulada.
        ''' </summary>
        Private Sub OnestaAnuladaOperationCompleted(ByVal arg As Object)
            If (Not (Me.estaAnuladaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the Boolean result, error and cancel state to estaAnuladaCompleted
                ' subscribers.
                RaiseEvent estaAnuladaCompleted(Me, New estaAnuladaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
