' Client-side SOAP proxy calls to a remote service, with each operation offered as a blocking call
' and, for most, as an event-based asynchronous pair. The blocking form passes the operation name
' and an argument array to the inherited Invoke. Invoke serializes the arguments according to the
' method's SOAP attribute, posts the request to the proxy's Url, and returns the reply values as
' an object array whose first slot is cast to the declared return type. The async form caches a
' completion delegate in a per-operation field on first use and calls InvokeAsync; that delegate
' then re-raises the outcome as a typed event. Every operation on an instance uses the same
' inherited Url, Timeout and credentials, so set these before the first call.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
Partial Public Class SpycaWS
    Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
    
    ''' <summary>
    ''' The action string is sent as the SOAPAction header, and both namespaces must match the
    ''' service contract. With Literal use and Wrapped style, the request body is one element named
    ''' after the operation, with one child per parameter. Changing the attribute values or the
    ''' method name therefore breaks the exchange with the server. This operation takes no arguments
    ''' and replies with a DataSet.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutasOpcionesSalvaSplit", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutasOpcionesSalvaSplit() As System.Data.DataSet
        ' New Object(-1) {} is a zero-length array (upper bound -1), matching the empty parameter
        ' list. Invoke finds the method's SOAP metadata by this name string, so it must equal the
        ' method name exactly. A SOAP fault from the server is thrown here as a SoapException.
        Dim results() As Object = Me.Invoke("SpycaRutasOpcionesSalvaSplit", New Object(-1) {})
        ' Reply values arrive in declaration order, so element 0 is the return value. A missing
        ' DataSet in the reply yields Nothing rather than an exception.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    ''' <summary>
    ''' Starts the call with Nothing as user state, so the completed event's UserState is Nothing
    ''' and cannot identify this particular call.
    ''' </summary>
    Public Overloads Sub SpycaRutasOpcionesSalvaSplitAsync()
        Me.SpycaRutasOpcionesSalvaSplitAsync(Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutasOpcionesSalvaSplitAsync(ByVal userState As Object)
        ' Creates the completion callback on the first async call and keeps it in the field, so
        ' later calls of this operation reuse the same delegate.
        If (Me.SpycaRutasOpcionesSalvaSplitOperationCompleted Is Nothing) Then
            Me.SpycaRutasOpcionesSalvaSplitOperationCompleted = AddressOf Me.OnSpycaRutasOpcionesSalvaSplitOperationCompleted
        End If
        ' Returns at once while the request runs in the background, and the cached callback fires
        ' when it ends. userState is carried unchanged into the completion arguments and is the
        ' key that the inherited CancelAsync uses to cancel this call.
        Me.InvokeAsync("SpycaRutasOpcionesSalvaSplit", New Object(-1) {}, Me.SpycaRutasOpcionesSalvaSplitOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Runs on success, failure and cancellation alike. It tests the event's backing delegate, so
    ''' with no subscribers the result and any error are discarded and nothing is raised.
    ''' </summary>
    Private Sub OnSpycaRutasOpcionesSalvaSplitOperationCompleted(ByVal arg As Object)
        If (Not (Me.SpycaRutasOpcionesSalvaSplitCompletedEvent) Is Nothing) Then
            ' InvokeAsync hands the callback an InvokeCompletedEventArgs. Its Results array is the
            ' same shape the blocking form gets from Invoke.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Copies results, error, cancellation flag and user state into the operation-specific
            ' args type. The callback runs through the context captured when InvokeAsync was
            ' called, so in a UI application subscribers run on the thread that started the call.
            RaiseEvent SpycaRutasOpcionesSalvaSplitCompleted(Me, New SpycaRutasOpcionesSalvaSplitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends a user identifier and a DataTable, and returns the service's Boolean reply. The table
    ''' is serialized into the request with its schema, so it needs a non-empty TableName or
    ''' serialization fails before anything is sent.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutasSalvaSplit_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutasSalvaSplit_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' The array order must be iduser, Datos, because Invoke binds values by position to the
        ' method's parameters. The parameter names become the XML element names, so renaming them
        ' changes the message.
        Dim results() As Object = Me.Invoke("SpycaRutasSalvaSplit_Save", New Object() {iduser, Datos})
        ' Unboxes the Boolean reply. Transport errors and SOAP faults reach the caller as
        ' exceptions from Invoke, not as False.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaRutasSalvaSplit_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
        ' Same call with no user state.
        Me.SpycaRutasSalvaSplit_SaveAsync(iduser, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutasSalvaSplit_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        ' The callback is created once per proxy instance and reused by later save calls.
        If (Me.SpycaRutasSalvaSplit_SaveOperationCompleted Is Nothing) Then
            Me.SpycaRutasSalvaSplit_SaveOperationCompleted = AddressOf Me.OnSpycaRutasSalvaSplit_SaveOperationCompleted
        End If
        ' Sends the same two values in the same order as the blocking call. The outcome arrives
        ' only through the completed event, never as a return value.
        Me.InvokeAsync("SpycaRutasSalvaSplit_Save", New Object() {iduser, Datos}, Me.SpycaRutasSalvaSplit_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaRutasSalvaSplit_SaveOperationCompleted(ByVal arg As Object)
        ' No subscriber means the Boolean result and any error are dropped.
        If (Not (Me.SpycaRutasSalvaSplit_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Subscribers read the reply from the typed args, which receive the raw Results array.
            RaiseEvent SpycaRutasSalvaSplit_SaveCompleted(Me, New SpycaRutasSalvaSplit_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Same contract as the other single-table saves: user id plus one table, with a Boolean reply.
    ''' Only the operation name and SOAP action differ.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutasWorkphases_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutasWorkphases_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' Positional binding again: iduser first, then Datos.
        Dim results() As Object = Me.Invoke("SpycaRutasWorkphases_Save", New Object() {iduser, Datos})
        ' Element 0 holds the service's Boolean.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaRutasWorkphases_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
        ' Forwards with Nothing as user state.
        Me.SpycaRutasWorkphases_SaveAsync(iduser, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutasWorkphases_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaRutasWorkphases_SaveOperationCompleted Is Nothing) Then
            ' Lazy delegate creation, shared by all async calls of this operation.
            Me.SpycaRutasWorkphases_SaveOperationCompleted = AddressOf Me.OnSpycaRutasWorkphases_SaveOperationCompleted
        End If
        ' The request is queued and the method returns before the service answers.
        Me.InvokeAsync("SpycaRutasWorkphases_Save", New Object() {iduser, Datos}, Me.SpycaRutasWorkphases_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaRutasWorkphases_SaveOperationCompleted(ByVal arg As Object)
        ' Raises only when at least one handler is attached.
        If (Not (Me.SpycaRutasWorkphases_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaRutasWorkphases_SaveCompleted(Me, New SpycaRutasWorkphases_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Saves one table for the user. The request element is named SpycaRutas_Save in the
    ''' Cylarel.es/SpycaWS namespace.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutas_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutas_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' Example: SpycaRutas_Save("u1", tabla) builds {"u1", tabla}, and the body becomes a
        ' SpycaRutas_Save element holding an iduser child with text u1 and a Datos child carrying
        ' the table's schema and rows.
        Dim results() As Object = Me.Invoke("SpycaRutas_Save", New Object() {iduser, Datos})
        ' A reply without a value converts to False through CType, so False alone does not show
        ' whether the service answered explicitly.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaRutas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
        ' Convenience overload without user state.
        Me.SpycaRutas_SaveAsync(iduser, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaRutas_SaveOperationCompleted Is Nothing) Then
            ' Created once, then reused.
            Me.SpycaRutas_SaveOperationCompleted = AddressOf Me.OnSpycaRutas_SaveOperationCompleted
        End If
        ' Same argument array as the blocking save, delivered on a background request.
        Me.InvokeAsync("SpycaRutas_Save", New Object() {iduser, Datos}, Me.SpycaRutas_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaRutas_SaveOperationCompleted(ByVal arg As Object)
        ' Skips all work when nobody listens.
        If (Not (Me.SpycaRutas_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaRutas_SaveCompleted(Me, New SpycaRutas_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Single-table save with the same shape as the others: user id and table in, Boolean out.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutasParametros_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutasParametros_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' Values are bound positionally to iduser and Datos.
        Dim results() As Object = Me.Invoke("SpycaRutasParametros_Save", New Object() {iduser, Datos})
        ' Unboxes the Boolean reply.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaRutasParametros_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
        ' Passes Nothing as user state.
        Me.SpycaRutasParametros_SaveAsync(iduser, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutasParametros_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaRutasParametros_SaveOperationCompleted Is Nothing) Then
            ' Caches the callback on first use.
            Me.SpycaRutasParametros_SaveOperationCompleted = AddressOf Me.OnSpycaRutasParametros_SaveOperationCompleted
        End If
        ' The completed event later carries this call's userState back to the caller.
        Me.InvokeAsync("SpycaRutasParametros_Save", New Object() {iduser, Datos}, Me.SpycaRutasParametros_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaRutasParametros_SaveOperationCompleted(ByVal arg As Object)
        ' Handlers attached after completion never see this result, because nothing is stored for
        ' later.
        If (Not (Me.SpycaRutasParametros_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaRutasParametros_SaveCompleted(Me, New SpycaRutasParametros_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends a user id, a SQL text and a table, and returns a DataSet. The sql value is passed
    ''' through as a plain string element; this proxy does not inspect or alter it.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutas_Test", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaRutas_Test(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable) As System.Data.DataSet
        ' Three arguments, bound by position to iduser, sql and Datos, so their order here must
        ' match the signature.
        Dim results() As Object = Me.Invoke("SpycaRutas_Test", New Object() {iduser, sql, Datos})
        ' Element 0 is the DataSet built from the reply, or Nothing if the reply carries none.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub SpycaRutas_TestAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable)
        ' Forwards with no user state.
        Me.SpycaRutas_TestAsync(iduser, sql, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaRutas_TestAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaRutas_TestOperationCompleted Is Nothing) Then
            ' The callback is built once per instance.
            Me.SpycaRutas_TestOperationCompleted = AddressOf Me.OnSpycaRutas_TestOperationCompleted
        End If
        ' Queues the three-argument request and returns immediately.
        Me.InvokeAsync("SpycaRutas_Test", New Object() {iduser, sql, Datos}, Me.SpycaRutas_TestOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaRutas_TestOperationCompleted(ByVal arg As Object)
        ' With no subscribers, the DataSet and any error are discarded.
        If (Not (Me.SpycaRutas_TestCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaRutas_TestCompleted(Me, New SpycaRutas_TestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends one string and receives an integer array. A reply without the array element gives
    ''' Nothing, and an empty element gives a zero-length array, so callers indexing element 0 need
    ''' to handle both.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/obtenerCubetaFromOT", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function obtenerCubetaFromOT(ByVal ot As String) As Integer()
        ' Single-element argument array holding ot.
        Dim results() As Object = Me.Invoke("obtenerCubetaFromOT", New Object() {ot})
        ' The cast to Integer() matches the declared return type that the reply was deserialized
        ' into.
        Return CType(results(0),Integer())
    End Function
    
    Public Overloads Sub obtenerCubetaFromOTAsync(ByVal ot As String)
        ' Forwards with Nothing as user state.
        Me.obtenerCubetaFromOTAsync(ot, Nothing)
    End Sub
    
    Public Overloads Sub obtenerCubetaFromOTAsync(ByVal ot As String, ByVal userState As Object)
        If (Me.obtenerCubetaFromOTOperationCompleted Is Nothing) Then
            ' Lazy, one-time creation of the completion delegate.
            Me.obtenerCubetaFromOTOperationCompleted = AddressOf Me.OnobtenerCubetaFromOTOperationCompleted
        End If
        ' Returns at once; the array arrives through the completed event.
        Me.InvokeAsync("obtenerCubetaFromOT", New Object() {ot}, Me.obtenerCubetaFromOTOperationCompleted, userState)
    End Sub
    
    Private Sub OnobtenerCubetaFromOTOperationCompleted(ByVal arg As Object)
        ' Raises only when handlers exist.
        If (Not (Me.obtenerCubetaFromOTCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent obtenerCubetaFromOTCompleted(Me, New obtenerCubetaFromOTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends seven values in this exact order: IpPlc and puerto as given, then five integers. The
    ''' proxy opens no connection to that address; it only forwards the values to the service at its
    ''' own Url and returns the service's string reply.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SobrescribeInformacionCubetaEnPLC", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SobrescribeInformacionCubetaEnPLC(ByVal IpPlc As String, ByVal puerto As Integer, ByVal MatriculaCubeta As Integer, ByVal Workphase As Integer, ByVal SpecializationParameter As Integer, ByVal ComplementaryValue As Integer, ByVal EstatTransport As Integer) As String
        ' The order must match the signature, because Invoke binds array positions to IpPlc,
        ' puerto, MatriculaCubeta, Workphase, SpecializationParameter, ComplementaryValue and
        ' EstatTransport in turn.
        Dim results() As Object = Me.Invoke("SobrescribeInformacionCubetaEnPLC", New Object() {IpPlc, puerto, MatriculaCubeta, Workphase, SpecializationParameter, ComplementaryValue, EstatTransport})
        ' Returns the reply string as sent, which may be Nothing if the service returns none.
        Return CType(results(0),String)
    End Function
    
    Public Overloads Sub SobrescribeInformacionCubetaEnPLCAsync(ByVal IpPlc As String, ByVal puerto As Integer, ByVal MatriculaCubeta As Integer, ByVal Workphase As Integer, ByVal SpecializationParameter As Integer, ByVal ComplementaryValue As Integer, ByVal EstatTransport As Integer)
        ' Same seven values, with Nothing as user state.
        Me.SobrescribeInformacionCubetaEnPLCAsync(IpPlc, puerto, MatriculaCubeta, Workphase, SpecializationParameter, ComplementaryValue, EstatTransport, Nothing)
    End Sub
    
    Public Overloads Sub SobrescribeInformacionCubetaEnPLCAsync(ByVal IpPlc As String, ByVal puerto As Integer, ByVal MatriculaCubeta As Integer, ByVal Workphase As Integer, ByVal SpecializationParameter As Integer, ByVal ComplementaryValue As Integer, ByVal EstatTransport As Integer, ByVal userState As Object)
        If (Me.SobrescribeInformacionCubetaEnPLCOperationCompleted Is Nothing) Then
            ' The callback is cached for reuse by later calls.
            Me.SobrescribeInformacionCubetaEnPLCOperationCompleted = AddressOf Me.OnSobrescribeInformacionCubetaEnPLCOperationCompleted
        End If
        ' Builds the same seven-element array as the blocking form, in the same order.
        Me.InvokeAsync("SobrescribeInformacionCubetaEnPLC", New Object() {IpPlc, puerto, MatriculaCubeta, Workphase, SpecializationParameter, ComplementaryValue, EstatTransport}, Me.SobrescribeInformacionCubetaEnPLCOperationCompleted, userState)
    End Sub
    
    Private Sub OnSobrescribeInformacionCubetaEnPLCOperationCompleted(ByVal arg As Object)
        ' With no listener, the string reply and any fault are dropped.
        If (Not (Me.SobrescribeInformacionCubetaEnPLCCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SobrescribeInformacionCubetaEnPLCCompleted(Me, New SobrescribeInformacionCubetaEnPLCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' No arguments; the reply is a DataSet.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTipos_Focos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaTipos_Focos() As System.Data.DataSet
        ' An empty argument array matches the parameterless signature.
        Dim results() As Object = Me.Invoke("SpycaTipos_Focos", New Object(-1) {})
        ' Element 0 is the returned DataSet or Nothing.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub SpycaTipos_FocosAsync()
        ' Starts the call with no user state.
        Me.SpycaTipos_FocosAsync(Nothing)
    End Sub
    
    Public Overloads Sub SpycaTipos_FocosAsync(ByVal userState As Object)
        If (Me.SpycaTipos_FocosOperationCompleted Is Nothing) Then
            ' One delegate per instance, created on first use.
            Me.SpycaTipos_FocosOperationCompleted = AddressOf Me.OnSpycaTipos_FocosOperationCompleted
        End If
        ' Asynchronous form with the same empty argument array.
        Me.InvokeAsync("SpycaTipos_Focos", New Object(-1) {}, Me.SpycaTipos_FocosOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaTipos_FocosOperationCompleted(ByVal arg As Object)
        ' Skips raising when there are no subscribers.
        If (Not (Me.SpycaTipos_FocosCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaTipos_FocosCompleted(Me, New SpycaTipos_FocosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Another parameterless query that returns a DataSet.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaMacrosProcesosControl", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaMacrosProcesosControl() As System.Data.DataSet
        ' Zero-length argument array, as the operation has no parameters.
        Dim results() As Object = Me.Invoke("SpycaMacrosProcesosControl", New Object(-1) {})
        ' Casts the first reply value to DataSet.
        Return CType(results(0),System.Data.DataSet)
    End Function
    
    Public Overloads Sub SpycaMacrosProcesosControlAsync()
        ' Forwards with Nothing as user state.
        Me.SpycaMacrosProcesosControlAsync(Nothing)
    End Sub
    
    Public Overloads Sub SpycaMacrosProcesosControlAsync(ByVal userState As Object)
        If (Me.SpycaMacrosProcesosControlOperationCompleted Is Nothing) Then
            ' Created once and reused.
            Me.SpycaMacrosProcesosControlOperationCompleted = AddressOf Me.OnSpycaMacrosProcesosControlOperationCompleted
        End If
        ' The result is delivered only through the completed event.
        Me.InvokeAsync("SpycaMacrosProcesosControl", New Object(-1) {}, Me.SpycaMacrosProcesosControlOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaMacrosProcesosControlOperationCompleted(ByVal arg As Object)
        ' Nothing is raised without handlers.
        If (Not (Me.SpycaMacrosProcesosControlCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaMacrosProcesosControlCompleted(Me, New SpycaMacrosProcesosControlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Single-table save with user id, returning Boolean.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaMacrosJergas_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaMacrosJergas_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' iduser first, Datos second, as Invoke binds by position.
        Dim results() As Object = Me.Invoke("SpycaMacrosJergas_Save", New Object() {iduser, Datos})
        ' Unboxes the Boolean reply.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaMacrosJergas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
        ' Overload without user state.
        Me.SpycaMacrosJergas_SaveAsync(iduser, Datos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaMacrosJergas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaMacrosJergas_SaveOperationCompleted Is Nothing) Then
            ' Lazy callback creation.
            Me.SpycaMacrosJergas_SaveOperationCompleted = AddressOf Me.OnSpycaMacrosJergas_SaveOperationCompleted
        End If
        ' Queues the request with the same argument order as the blocking form.
        Me.InvokeAsync("SpycaMacrosJergas_Save", New Object() {iduser, Datos}, Me.SpycaMacrosJergas_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaMacrosJergas_SaveOperationCompleted(ByVal arg As Object)
        ' Result and error are dropped when nobody subscribes.
        If (Not (Me.SpycaMacrosJergas_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaMacrosJergas_SaveCompleted(Me, New SpycaMacrosJergas_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Sends two tables in one SOAP message, so both reach the service together. Each table needs
    ''' its own TableName for serialization.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaMacros_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaMacros_Save(ByVal iduser As String, ByVal DatosMacros As System.Data.DataTable, ByVal DatosMacrosPasos As System.Data.DataTable) As Boolean
        ' Order is iduser, DatosMacros, DatosMacrosPasos. Swapping the two tables would still
        ' serialize but would send each under the other's element name.
        Dim results() As Object = Me.Invoke("SpycaMacros_Save", New Object() {iduser, DatosMacros, DatosMacrosPasos})
        ' Unboxes the Boolean reply.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaMacros_SaveAsync(ByVal iduser As String, ByVal DatosMacros As System.Data.DataTable, ByVal DatosMacrosPasos As System.Data.DataTable)
        ' Forwards both tables with Nothing as user state.
        Me.SpycaMacros_SaveAsync(iduser, DatosMacros, DatosMacrosPasos, Nothing)
    End Sub
    
    Public Overloads Sub SpycaMacros_SaveAsync(ByVal iduser As String, ByVal DatosMacros As System.Data.DataTable, ByVal DatosMacrosPasos As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaMacros_SaveOperationCompleted Is Nothing) Then
            ' Created on first async save, then reused.
            Me.SpycaMacros_SaveOperationCompleted = AddressOf Me.OnSpycaMacros_SaveOperationCompleted
        End If
        ' Same three-element array as the blocking call.
        Me.InvokeAsync("SpycaMacros_Save", New Object() {iduser, DatosMacros, DatosMacrosPasos}, Me.SpycaMacros_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaMacros_SaveOperationCompleted(ByVal arg As Object)
        ' Raises only when handlers are attached.
        If (Not (Me.SpycaMacros_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaMacros_SaveCompleted(Me, New SpycaMacros_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Like the macro save, this sends two tables in one request and returns a Boolean.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaMacrosPasos_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaMacrosPasos_Save(ByVal iduser As String, ByVal DatosPasos As System.Data.DataTable, ByVal DatosPasosMediciones As System.Data.DataTable) As Boolean
        ' Positions must match iduser, DatosPasos, DatosPasosMediciones.
        Dim results() As Object = Me.Invoke("SpycaMacrosPasos_Save", New Object() {iduser, DatosPasos, DatosPasosMediciones})
        ' Element 0 carries the service's Boolean answer.
        Return CType(results(0),Boolean)
    End Function
    
    Public Overloads Sub SpycaMacrosPasos_SaveAsync(ByVal iduser As String, ByVal DatosPasos As System.Data.DataTable, ByVal DatosPasosMediciones As System.Data.DataTable)
        ' Passes Nothing as user state.
        Me.SpycaMacrosPasos_SaveAsync(iduser, DatosPasos, DatosPasosMediciones, Nothing)
    End Sub
    
    Public Overloads Sub SpycaMacrosPasos_SaveAsync(ByVal iduser As String, ByVal DatosPasos As System.Data.DataTable, ByVal DatosPasosMediciones As System.Data.DataTable, ByVal userState As Object)
        If (Me.SpycaMacrosPasos_SaveOperationCompleted Is Nothing) Then
            ' Lazy, one-time delegate creation.
            Me.SpycaMacrosPasos_SaveOperationCompleted = AddressOf Me.OnSpycaMacrosPasos_SaveOperationCompleted
        End If
        ' Queues the three-argument request.
        Me.InvokeAsync("SpycaMacrosPasos_Save", New Object() {iduser, DatosPasos, DatosPasosMediciones}, Me.SpycaMacrosPasos_SaveOperationCompleted, userState)
    End Sub
    
    Private Sub OnSpycaMacrosPasos_SaveOperationCompleted(ByVal arg As Object)
        ' With no subscriber, the outcome is discarded.
        If (Not (Me.SpycaMacrosPasos_SaveCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            RaiseEvent SpycaMacrosPasos_SaveCompleted(Me, New SpycaMacrosPasos_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    ''' <summary>
    ''' Blocking single-table save with user id and Boolean reply, following the same attribute and
    ''' binding rules as the saves above.
    ''' </summary>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTol_EsfCil_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
    Public Function SpycaTol_EsfCil_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
        ' Arguments are bound positionally to iduser and Datos.
        Dim results() As Object = Me.Invoke("SpycaTol_EsfCil_Save", New Object() {iduser, Datos})
        ' Unboxes the Boolean reply; faults arrive as exceptions from Invoke.
        Return CType(results(0),Boolean)
    End Function
    
End Class

End Namespace
