' Calls a set of SOAP operations on a remote data-feed service, most of which upload a DataTable
' together with a user name and an origin IP and get back a numeric return code and an error
' message. Operations come as a blocking method that calls Invoke and copies the reply's out
' values into its ByRef arguments, plus a pair of Async overloads that call InvokeAsync and report
' the reply through a Completed event. The Async overloads lazily create one callback delegate per
' operation and cache it in a field shared by all calls on this instance. Every reply then goes
' through a private handler that wraps the framework's InvokeCompletedEventArgs in an
' operation-specific argument type. The operation name string, the SoapDocumentMethod attribute
' and the order of values in the request array must agree, because the framework matches them by
' name and position.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDataFeedLocal
    
    Partial Public Class ServiceDataFeed
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the call with a Nothing userState, so the handler of AlrozaInsertaConfigCompleted
        ''' sees Nothing as UserState and cannot tell this call apart from other concurrent ones by
        ''' that value.
        ''' </summary>
        Public Overloads Sub AlrozaInsertaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal newOmaAdded As String)
            Me.AlrozaInsertaConfigAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, newOmaAdded, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaInsertaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal newOmaAdded As String, ByVal userState As Object)
            ' The delegate is built only on the first async call and then reused, so every
            ' AlrozaInsertaConfig call made on this instance completes through the same handler
            ' method.
            If (Me.AlrozaInsertaConfigOperationCompleted Is Nothing) Then
                Me.AlrozaInsertaConfigOperationCompleted = AddressOf Me.OnAlrozaInsertaConfigOperationCompleted
            End If
            ' InvokeAsync finds the operation's SOAP metadata by this name on the proxy class, so
            ' the string must match the synchronous AlrozaInsertaConfig method exactly and the
            ' array must follow its parameter order. CODIGO_RETORNO and MENSAJE_ERROR are sent as
            ' the caller's current values; because they are ByVal here, the caller's variables are
            ' never updated, and the reply values reach the caller only through the event
            ' arguments.
            Me.InvokeAsync("AlrozaInsertaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, newOmaAdded}, Me.AlrozaInsertaConfigOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlrozaInsertaConfigOperationCompleted(ByVal arg As Object)
            ' AlrozaInsertaConfigCompletedEvent is the delegate field Visual Basic creates for
            ' the event. It is Nothing while no handler is attached, and the result is then
            ' dropped.
            If (Not (Me.AlrozaInsertaConfigCompletedEvent) Is Nothing) Then
                ' The cast relies on the framework passing an InvokeCompletedEventArgs to any
                ' callback handed to InvokeAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is set when the call failed and Cancelled when it was aborted. UserState
                ' is whatever the caller passed to the Async overload, which lets one handler tell
                ' concurrent calls apart.
                RaiseEvent AlrozaInsertaConfigCompleted(Me, New AlrozaInsertaConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attribute sets the SOAPAction header and the request and response namespaces.
        ''' Wrapped literal style places each argument, including the incoming code and message, as
        ''' a child element of a single element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaMacrosTalla", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaMacrosTalla(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' Invoke blocks until the reply arrives and throws on a transport error or a SOAP
            ' fault; in that case the assignments below never run and the ByRef arguments keep the
            ' values the caller passed in.
            Dim results() As Object = Me.Invoke("AlrozaActualizaMacrosTalla", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            ' A Sub has no return value, so results holds only the out parameters in declaration
            ' order: index 0 is the code and index 1 the message. For example, a call made with
            ' CODIGO_RETORNO = 0 whose reply carries 5 leaves the caller's variable at 5.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' CType turns a Nothing element into a Nothing string instead of failing, so callers
            ' may get Nothing back as the message.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards to the six-argument overload with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaMacrosTallaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaMacrosTallaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaMacrosTallaCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaMacrosTallaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Creating the callback lazily means one delegate per client instance, not one per
            ' call.
            If (Me.AlrozaActualizaMacrosTallaOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaMacrosTallaOperationCompleted = AddressOf Me.OnAlrozaActualizaMacrosTallaOperationCompleted
            End If
            ' Only a reference to dt goes into the array and the framework writes the table into
            ' the request itself. Changing its rows before AlrozaActualizaMacrosTallaCompleted
            ' fires therefore risks sending altered data.
            Me.InvokeAsync("AlrozaActualizaMacrosTalla", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaMacrosTallaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The framework posts this callback through the synchronization context captured when
        ''' InvokeAsync was called, so under a UI context the event is raised on that UI thread.
        ''' </summary>
        Private Sub OnAlrozaActualizaMacrosTallaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaMacrosTallaCompletedEvent) Is Nothing) Then
                ' Same cast as in the other completion handlers; the argument always comes from
                ' the framework, never from caller code.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on unchanged, so its layout matches what the
                ' blocking method reads: index 0 for the code and index 1 for the message.
                RaiseEvent AlrozaActualizaMacrosTallaCompleted(Me, New AlrozaActualizaMacrosTallaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This follows the same contract as AlrozaActualizaMacrosTalla: the same namespace and
        ''' wrapped literal style, and dt must carry a TableName.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaMarcasLaser", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaMarcasLaser(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' The request carries the caller's current code and message first, then user, IPOrigen
            ' and dt, in the order of the method's parameters.
            Dim results() As Object = Me.Invoke("AlrozaActualizaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            ' No return value precedes the out parameters, so the code sits at index 0 and the
            ' message at index 1.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState, so completion handlers cannot identify this
        ''' particular call by UserState.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaMarcasLaserAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes are read from AlrozaActualizaMarcasLaserCompleted, not from these
        ''' arguments.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' The cached delegate is shared by every AlrozaActualizaMarcasLaser async call made on
            ' this instance.
            If (Me.AlrozaActualizaMarcasLaserOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaMarcasLaserOperationCompleted = AddressOf Me.OnAlrozaActualizaMarcasLaserOperationCompleted
            End If
            ' The operation name must match the synchronous method so that the framework finds the
            ' attribute that carries the AlrozaActualizaMarcasLaser action and namespaces.
            Me.InvokeAsync("AlrozaActualizaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaMarcasLaserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' A reply that arrives while no handler is attached is dropped, including any error it
        ''' carries, so failures of unobserved calls go unnoticed.
        ''' </summary>
        Private Sub OnAlrozaActualizaMarcasLaserOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaMarcasLaserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaMarcasLaserCompleted(Me, New AlrozaActualizaMarcasLaserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same action pattern and wrapped literal style as the other table uploads, with its own
        ''' SOAPAction value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaEspesores", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaEspesores(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' Blocks the calling thread for the whole round trip, which matters when this is
            ' called from a UI thread.
            Dim results() As Object = Me.Invoke("AlrozaActualizaEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            ' With a reply code of 0 and a message of "ok", the caller's ByRef variables end as 0
            ' and "ok", whatever values they held before the call.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaEspesoresAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaEspesoresCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Cached after the first call, so later async calls skip the delegate allocation.
            If (Me.AlrozaActualizaEspesoresOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaEspesoresOperationCompleted = AddressOf Me.OnAlrozaActualizaEspesoresOperationCompleted
            End If
            ' Several calls can be in flight at once on one instance, and all of them report
            ' through the one AlrozaActualizaEspesoresCompleted event.
            Me.InvokeAsync("AlrozaActualizaEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaEspesoresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the event only when at least one handler is attached at completion time;
        ''' attaching a handler after the reply arrives does not replay it.
        ''' </summary>
        Private Sub OnAlrozaActualizaEspesoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaEspesoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaEspesoresCompleted(Me, New AlrozaActualizaEspesoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This is the same upload contract as AlrozaActualizaEspesores, under its own action
        ''' name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaEspesoresBorde", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaEspesoresBorde(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' Sends the same five values in the same order as AlrozaActualizaEspesores, so one
            ' table-building routine can feed both operations.
            Dim results() As Object = Me.Invoke("AlrozaActualizaEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            ' Reads index 0 as the code and index 1 as the message because the operation is a Sub.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaEspesoresBordeAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaEspesoresBordeCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Lazily creates the callback once per instance, as the other operations do.
            If (Me.AlrozaActualizaEspesoresBordeOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaEspesoresBordeOperationCompleted = AddressOf Me.OnAlrozaActualizaEspesoresBordeOperationCompleted
            End If
            ' The caller's ByVal code and message go out as request values and come back only
            ' inside the event arguments.
            Me.InvokeAsync("AlrozaActualizaEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaEspesoresBordeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the framework's completion data in AlrozaActualizaEspesoresBordeCompletedEventArgs
        ''' so handlers receive the operation's own argument type.
        ''' </summary>
        Private Sub OnAlrozaActualizaEspesoresBordeOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaEspesoresBordeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaEspesoresBordeCompleted(Me, New AlrozaActualizaEspesoresBordeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same namespaces and wrapped literal style as the other uploads; only the action name
        ''' differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaST", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' A SOAP fault raised by the service surfaces here as an exception rather than as a
            ' return code.
            Dim results() As Object = Me.Invoke("AlrozaActualizaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaSTCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Builds the delegate once and keeps it for every later AlrozaActualizaST async call
            ' on this client.
            If (Me.AlrozaActualizaSTOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaSTOperationCompleted = AddressOf Me.OnAlrozaActualizaSTOperationCompleted
            End If
            ' The array order must stay code, message, user, IPOrigen, dt, matching the
            ' synchronous AlrozaActualizaST signature.
            Me.InvokeAsync("AlrozaActualizaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion data and relays it only when a handler is attached.
        ''' </summary>
        Private Sub OnAlrozaActualizaSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaSTCompleted(Me, New AlrozaActualizaSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another table upload with the shared code and message reply layout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaProductoFamilia", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaProductoFamilia(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' Blocks until the service replies or the framework throws.
            Dim results() As Object = Me.Invoke("AlrozaActualizaProductoFamilia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState, so handlers see no caller-supplied token.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaProductoFamiliaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaProductoFamiliaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaProductoFamiliaCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaProductoFamiliaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' One delegate per instance, created on first use.
            If (Me.AlrozaActualizaProductoFamiliaOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaProductoFamiliaOperationCompleted = AddressOf Me.OnAlrozaActualizaProductoFamiliaOperationCompleted
            End If
            ' The framework writes dt into the request itself, so the table should stay unchanged
            ' until AlrozaActualizaProductoFamiliaCompleted fires.
            Me.InvokeAsync("AlrozaActualizaProductoFamilia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaProductoFamiliaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the reply only when a handler is attached.
        ''' </summary>
        Private Sub OnAlrozaActualizaProductoFamiliaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaProductoFamiliaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaProductoFamiliaCompleted(Me, New AlrozaActualizaProductoFamiliaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same attribute pattern as the other uploads, with the AlrozaActualizaFabricanteST
        ''' action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaFabricanteST", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaFabricanteST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' The request array follows the method's parameter order exactly.
            Dim results() As Object = Me.Invoke("AlrozaActualizaFabricanteST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Convenience overload with a Nothing userState.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaFabricanteSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaFabricanteSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaFabricanteSTCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaFabricanteSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Reuses the cached delegate after the first async call.
            If (Me.AlrozaActualizaFabricanteSTOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaFabricanteSTOperationCompleted = AddressOf Me.OnAlrozaActualizaFabricanteSTOperationCompleted
            End If
            ' The reply's code and message appear only in the event arguments; the ByVal
            ' parameters here are request inputs only.
            Me.InvokeAsync("AlrozaActualizaFabricanteST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaFabricanteSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes Results, Error, Cancelled and UserState through unchanged.
        ''' </summary>
        Private Sub OnAlrozaActualizaFabricanteSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaFabricanteSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaFabricanteSTCompleted(Me, New AlrozaActualizaFabricanteSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the uploads, this operation takes only a number besides the code and message and
        ''' returns a Double.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/getIndiceNormalizado", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getIndiceNormalizado(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal indice As Double) As Double
            ' The request array holds three values in parameter order: code, message, indice.
            Dim results() As Object = Me.Invoke("getIndiceNormalizado", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, indice})
            ' A Function's reply puts the return value first, so the out parameters move up one
            ' place: index 1 is the code and index 2 the message. For a reply of {2.5, 0, "ok"},
            ' the function returns 2.5 and sets CODIGO_RETORNO to 0 and MENSAJE_ERROR to "ok".
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The return value is read last, after the ByRef arguments have already been set; a
            ' failing conversion therefore throws with those arguments already updated.
            Return CType(results(0),Double)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState.
        ''' </summary>
        Public Overloads Sub getIndiceNormalizadoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal indice As Double)
            Me.getIndiceNormalizadoAsync(CODIGO_RETORNO, MENSAJE_ERROR, indice, Nothing)
        End Sub
        
        ''' <summary>
        ''' The async form cannot return the Double directly; it arrives in the event arguments.
        ''' </summary>
        Public Overloads Sub getIndiceNormalizadoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal indice As Double, ByVal userState As Object)
            ' Created once per instance and shared by every async getIndiceNormalizado call.
            If (Me.getIndiceNormalizadoOperationCompleted Is Nothing) Then
                Me.getIndiceNormalizadoOperationCompleted = AddressOf Me.OngetIndiceNormalizadoOperationCompleted
            End If
            ' The value order code, message, indice must match the synchronous method, because the
            ' framework maps values to elements by position.
            Me.InvokeAsync("getIndiceNormalizado", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, indice}, Me.getIndiceNormalizadoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays completion only when a handler is attached at that moment.
        ''' </summary>
        Private Sub OngetIndiceNormalizadoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getIndiceNormalizadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments receive the same Results layout the blocking method reads:
                ' the Double at index 0, then the code at 1 and the message at 2.
                RaiseEvent getIndiceNormalizadoCompleted(Me, New getIndiceNormalizadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Table upload with the AlrozaActualizaFamiliaST action and the shared namespaces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaFamiliaST", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaFamiliaST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' Blocks for the round trip and throws on a fault, leaving the ByRef arguments
            ' unchanged.
            Dim results() As Object = Me.Invoke("AlrozaActualizaFamiliaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Passes Nothing as userState to the full overload.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaFamiliaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaFamiliaSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        ''' <summary>
        ''' The reply codes arrive only through AlrozaActualizaFamiliaSTCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaFamiliaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Delegate built on first use and reused afterwards.
            If (Me.AlrozaActualizaFamiliaSTOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaFamiliaSTOperationCompleted = AddressOf Me.OnAlrozaActualizaFamiliaSTOperationCompleted
            End If
            ' The request carries code, message, user, IPOrigen and dt in this order.
            Me.InvokeAsync("AlrozaActualizaFamiliaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaFamiliaSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlrozaActualizaFamiliaSTCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnAlrozaActualizaFamiliaSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaFamiliaSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaFamiliaSTCompleted(Me, New AlrozaActualizaFamiliaSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' conPrisma is an extra Boolean that sits between IPOrigen and dt in the signature and is
        ''' sent as its own element in the wrapped request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaActualizaAnillas", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaAnillas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean, ByVal dt As System.Data.DataTable)
            ' conPrisma is fourth in the array, matching its place in the signature; putting it
            ' after dt would send each value under the wrong element.
            Dim results() As Object = Me.Invoke("AlrozaActualizaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, conPrisma, dt})
            ' Still a Sub, so the code and message stay at indexes 0 and 1 despite the extra
            ' argument.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Forwards with userState Nothing, keeping conPrisma before dt as in the synchronous
        ''' method.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaAnillasAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, conPrisma, dt, Nothing)
        End Sub
        
    End Class
    
End Namespace
