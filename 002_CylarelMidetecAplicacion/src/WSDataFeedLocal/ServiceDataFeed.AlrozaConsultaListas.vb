' Wraps a set of remote SOAP operations as methods on the ServiceDataFeed proxy. Each blocking
' method sends its arguments through Invoke, copies the returned code and message back into the
' caller's ByRef variables, and returns any table or data set. The Async overloads start the same
' request through InvokeAsync and return at once. A private callback later turns the finished call
' into the matching Completed event. Each operation keeps one delegate field, created on first use
' and shared by later calls on the instance. A handler must be attached before starting an async
' call, because the callback discards the outcome when nobody is listening.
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
        ''' Starts the request and returns at once. Because CODIGO_RETORNO and MENSAJE_ERROR are
        ''' ByVal here, the caller's variables are never updated. The result and both output values
        ''' arrive only through AlrozaConsultaAnillasCompleted. Pass a distinct userState to tell
        ''' apart several calls in flight on the same instance.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean, ByVal userState As Object)
            ' The callback delegate is created only on the first async call for this operation and
            ' stored in the field. Later calls on the same instance reuse it, so the check keeps
            ' one delegate per operation rather than one per call.
            If (Me.AlrozaConsultaAnillasOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaAnillasOperationCompleted = AddressOf Me.OnAlrozaConsultaAnillasOperationCompleted
            End If
            ' InvokeAsync finds the remote operation by this name on the class and maps the array
            ' onto its parameters by position, so the element order must follow the declared
            ' parameter order exactly.
            Me.InvokeAsync("AlrozaConsultaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conPrisma}, Me.AlrozaConsultaAnillasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class runs this once the request has finished, whether it succeeded, faulted or
        ''' was cancelled. The arg it passes is an InvokeCompletedEventArgs holding the result
        ''' array, any error, the cancel flag and the caller's userState.
        ''' </summary>
        Private Sub OnAlrozaConsultaAnillasOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, nothing is raised, and the result array and any error
            ' are dropped without a trace.
            If (Not (Me.AlrozaConsultaAnillasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are handed on unchanged. On success, Results has the same layout
                ' that the blocking method reads: return value first, then code and message.
                RaiseEvent AlrozaConsultaAnillasCompleted(Me, New AlrozaConsultaAnillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With wrapped literal binding, the request body is one element named after the operation,
        ''' with one child per parameter named after that parameter. Renaming or reordering a
        ''' parameter therefore changes the message the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaMarcasLaser", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaMarcasLaser(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String) As System.Data.DataTable
            ' Invoke blocks until the response arrives. Because CODIGO_RETORNO and MENSAJE_ERROR
            ' are ByRef, their current values are also sent in the request. If Invoke throws on a
            ' fault or transport error, the assignments below are skipped and both variables keep
            ' the values they had.
            Dim results() As Object = Me.Invoke("AlrozaConsultaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto})
            ' For a Function, Invoke puts the return value at index 0 and the ByRef values after
            ' it, in declaration order. For example, a reply of {table, 5, "msg"} sets
            ' CODIGO_RETORNO to 5 and MENSAJE_ERROR to "msg".
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The table comes from index 0 and is cast to DataTable, matching the return type
            ' declared above.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState. If several calls of this operation are
        ''' started this way, their completions carry the same state and cannot be told apart in the
        ''' handler.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String)
            Me.AlrozaConsultaMarcasLaserAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the rings lookup: the table, code and message reach the caller only
        ''' through AlrozaConsultaMarcasLaserCompleted.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaMarcasLaserAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String, ByVal userState As Object)
            ' This field is separate from the ones for the other operations, so each operation's
            ' completions reach only its own event.
            If (Me.AlrozaConsultaMarcasLaserOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaMarcasLaserOperationCompleted = AddressOf Me.OnAlrozaConsultaMarcasLaserOperationCompleted
            End If
            ' The code and message in this array travel only toward the server. Nothing is written
            ' back to the caller's variables; they reappear later inside the Completed event's
            ' result array.
            Me.InvokeAsync("AlrozaConsultaMarcasLaser", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto}, Me.AlrozaConsultaMarcasLaserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This is the callback stored in the field above. It runs on completion and casts the
        ''' base-class argument before raising the event.
        ''' </summary>
        Private Sub OnAlrozaConsultaMarcasLaserOperationCompleted(ByVal arg As Object)
            ' Completions that arrive while no handler is attached are lost; attaching a handler
            ' afterwards does not replay them.
            If (Not (Me.AlrozaConsultaMarcasLaserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState come straight from the base class. A handler
                ' should check Error before reading results from a failed call.
                RaiseEvent AlrozaConsultaMarcasLaserCompleted(Me, New AlrozaConsultaMarcasLaserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Here the product id is an Integer named idProducto, while AlrozaConsultaMarcasLaser
        ''' takes a String named id_producto. The element name and type sent differ between the two
        ''' operations, so the parameters cannot be unified without changing the messages.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaListaProductoFamilias", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaListaProductoFamilias(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idProducto As Integer, ByVal idFamilia As Integer) As System.Data.DataTable
            ' idProducto and idFamilia are Integer, so they cannot be Nothing. A caller that
            ' passes Nothing sends 0 in those elements.
            Dim results() As Object = Me.Invoke("AlrozaConsultaListaProductoFamilias", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idProducto, idFamilia})
            ' The index layout is the same as in the other functions: 0 holds the table, 1 the
            ' code, 2 the message.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The cast assumes the reply element was read as a DataTable, as the method's return
            ' type declares.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This is a shorthand for the overload below with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaListaProductoFamiliasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idProducto As Integer, ByVal idFamilia As Integer)
            Me.AlrozaConsultaListaProductoFamiliasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idProducto, idFamilia, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaListaProductoFamiliasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idProducto As Integer, ByVal idFamilia As Integer, ByVal userState As Object)
            ' The delegate is created once and shared, so overlapping calls of this operation all
            ' complete through the same callback.
            If (Me.AlrozaConsultaListaProductoFamiliasOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaListaProductoFamiliasOperationCompleted = AddressOf Me.OnAlrozaConsultaListaProductoFamiliasOperationCompleted
            End If
            ' Both integer ids are boxed into the array in declaration order, after the user and
            ' IP strings.
            Me.InvokeAsync("AlrozaConsultaListaProductoFamilias", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idProducto, idFamilia}, Me.AlrozaConsultaListaProductoFamiliasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback reaches the event only through the base class; it is never called directly
        ''' by the code shown.
        ''' </summary>
        Private Sub OnAlrozaConsultaListaProductoFamiliasOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaListaProductoFamiliasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the raw result array, with the table at index 0, the code
                ' at 1 and the message at 2.
                RaiseEvent AlrozaConsultaListaProductoFamiliasCompleted(Me, New AlrozaConsultaListaProductoFamiliasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the neighbouring queries, this operation returns a DataSet rather than a single
        ''' DataTable. Callers pick the tables they need from its Tables collection.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaListaFamiliasST", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaListaFamiliasST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataSet
            ' Only the two status values, the user and the IP are sent; this operation takes no id
            ' filter.
            Dim results() As Object = Me.Invoke("AlrozaConsultaListaFamiliasST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            ' The code still sits at index 1 because the DataSet takes index 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The cast is to DataSet. Changing the return type to DataTable would change how the
            ' reply is read.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaListaFamiliasSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaListaFamiliasSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaListaFamiliasSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            ' The lazily created delegate is specific to the families query.
            If (Me.AlrozaConsultaListaFamiliasSTOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaListaFamiliasSTOperationCompleted = AddressOf Me.OnAlrozaConsultaListaFamiliasSTOperationCompleted
            End If
            ' The request array has four elements, matching the four parameters of the blocking
            ' method.
            Me.InvokeAsync("AlrozaConsultaListaFamiliasST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaListaFamiliasSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback forwards the outcome of the families query to its event, if a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaListaFamiliasSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaListaFamiliasSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The DataSet, when present, is at Results(0) inside the event args.
                RaiseEvent AlrozaConsultaListaFamiliasSTCompleted(Me, New AlrozaConsultaListaFamiliasSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The family and manufacturer ids select which list is returned; both are Integer and are
        ''' sent as-is, including 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaListaST", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaListaST(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer) As System.Data.DataTable
            ' The array order is code, message, user, IP, family, manufacturer, which must match
            ' the parameter order above.
            Dim results() As Object = Me.Invoke("AlrozaConsultaListaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idFamilia, idFabricante})
            ' The code is at index 1 because the returned table occupies index 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The returned table is index 0 of the reply.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaListaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer)
            Me.AlrozaConsultaListaSTAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idFamilia, idFabricante, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaListaSTAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal idFamilia As Integer, ByVal idFabricante As Integer, ByVal userState As Object)
            ' The delegate field is created on first use and then kept for this operation.
            If (Me.AlrozaConsultaListaSTOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaListaSTOperationCompleted = AddressOf Me.OnAlrozaConsultaListaSTOperationCompleted
            End If
            ' The array mirrors the blocking method's parameters, so both paths send the same
            ' message shape.
            Me.InvokeAsync("AlrozaConsultaListaST", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, idFamilia, idFabricante}, Me.AlrozaConsultaListaSTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback is invoked by the base class when the list query finishes.
        ''' </summary>
        Private Sub OnAlrozaConsultaListaSTOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaListaSTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The result array is passed unchanged into the event args.
                RaiseEvent AlrozaConsultaListaSTCompleted(Me, New AlrozaConsultaListaSTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation and AlrozaConsultaRestriccionesEspesores take identical parameters and
        ''' differ only in operation name. Choosing the wrong one gives no compile-time sign.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaRestriccionesEspesoresBorde", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaRestriccionesEspesoresBorde(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataTable
            ' The request carries only the status pair, user and IP. The operation name alone
            ' decides the reply.
            Dim results() As Object = Me.Invoke("AlrozaConsultaRestriccionesEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            ' The index layout is the same as for the other table queries.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaRestriccionesEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaRestriccionesEspesoresBordeAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaRestriccionesEspesoresBordeAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            ' This field is distinct from the one for AlrozaConsultaRestriccionesEspesores, so
            ' completions of the two look-alike operations go to separate events.
            If (Me.AlrozaConsultaRestriccionesEspesoresBordeOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaRestriccionesEspesoresBordeOperationCompleted = AddressOf Me.OnAlrozaConsultaRestriccionesEspesoresBordeOperationCompleted
            End If
            ' The operation name string here must stay in step with the method name above.
            ' InvokeAsync uses it to find the method whose attribute defines the message.
            Me.InvokeAsync("AlrozaConsultaRestriccionesEspesoresBorde", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaRestriccionesEspesoresBordeOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises only the Borde event; a handler attached to the other restrictions
        ''' event never sees these results.
        ''' </summary>
        Private Sub OnAlrozaConsultaRestriccionesEspesoresBordeOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaRestriccionesEspesoresBordeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaRestriccionesEspesoresBordeCompleted(Me, New AlrozaConsultaRestriccionesEspesoresBordeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares its parameter list with AlrozaConsultaRestriccionesEspesoresBorde. Only the
        ''' action URI and operation name select which restriction set comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaRestriccionesEspesores", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaRestriccionesEspesores(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataTable
            ' The parameters are identical to the Borde variant; only the name given to Invoke
            ' differs.
            Dim results() As Object = Me.Invoke("AlrozaConsultaRestriccionesEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            ' The code is at index 1 and the message at index 2, as in the other functions.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaRestriccionesEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaRestriccionesEspesoresAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaRestriccionesEspesoresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            ' The delegate is created once per instance for this operation.
            If (Me.AlrozaConsultaRestriccionesEspesoresOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaRestriccionesEspesoresOperationCompleted = AddressOf Me.OnAlrozaConsultaRestriccionesEspesoresOperationCompleted
            End If
            ' The name passed here selects the non-Borde operation; swapping it with the Borde
            ' name would silently return the other restriction set.
            Me.InvokeAsync("AlrozaConsultaRestriccionesEspesores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaRestriccionesEspesoresOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback forwards the result to the event specific to this operation, if a handler
        ''' is attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaRestriccionesEspesoresOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaRestriccionesEspesoresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaRestriccionesEspesoresCompleted(Me, New AlrozaConsultaRestriccionesEspesoresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This query takes no filter beyond user and IP, and returns a single table.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaConsultaDenominacionRawMaterial", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaDenominacionRawMaterial(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataTable
            ' The two status values are sent with their current contents because they are ByRef.
            Dim results() As Object = Me.Invoke("AlrozaConsultaDenominacionRawMaterial", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The table is taken from index 0.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as userState.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaDenominacionRawMaterialAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaDenominacionRawMaterialAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaConsultaDenominacionRawMaterialAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            ' The delegate is created on the first async call and reused afterwards.
            If (Me.AlrozaConsultaDenominacionRawMaterialOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaDenominacionRawMaterialOperationCompleted = AddressOf Me.OnAlrozaConsultaDenominacionRawMaterialOperationCompleted
            End If
            ' The array has four elements, in the same order as the blocking method's parameters.
            Me.InvokeAsync("AlrozaConsultaDenominacionRawMaterial", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaDenominacionRawMaterialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises the raw-material event with the completion data, if a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaDenominacionRawMaterialOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaDenominacionRawMaterialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaDenominacionRawMaterialCompleted(Me, New AlrozaConsultaDenominacionRawMaterialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Declared as a Sub, so the results array has no return value in front and starts with the
        ''' out values. The second argument is named user, not userAlroza, so the element sent is
        ''' named user.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaActualizaListaProductos", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaActualizaListaProductos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            ' The dt table travels inside the request body. A DataTable with no TableName cannot
            ' be serialized, so Invoke would throw before anything is sent.
            Dim results() As Object = Me.Invoke("AlrozaActualizaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt})
            ' Reading index 1 and 2 here, as the table queries do, would try to cast the message
            ' string to Integer.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' This overload passes Nothing as userState to the full overload below.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable)
            Me.AlrozaActualizaListaProductosAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaActualizaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created once per instance for this update operation.
            If (Me.AlrozaActualizaListaProductosOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaListaProductosOperationCompleted = AddressOf Me.OnAlrozaActualizaListaProductosOperationCompleted
            End If
            ' The dt table is placed in the array like any other argument and is serialized when
            ' the request is built.
            Me.InvokeAsync("AlrozaActualizaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, dt}, Me.AlrozaActualizaListaProductosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback raises the update's event. Its result array starts with the code, since
        ''' there is no return value.
        ''' </summary>
        Private Sub OnAlrozaActualizaListaProductosOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaActualizaListaProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaActualizaListaProductosCompleted(Me, New AlrozaActualizaListaProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request carries only the status pair, user and IP, and no reply data beyond those
        ''' two values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaBorraConfig", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaBorraConfig(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            ' Invoke throws on a fault, so the two assignments below run only when a reply
            ' arrives.
            Dim results() As Object = Me.Invoke("AlrozaBorraConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            ' With no return value, the code is at index 0 and the message at index 1. For
            ' example, {2, "msg"} sets CODIGO_RETORNO to 2.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        Public Overloads Sub AlrozaBorraConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaBorraConfigAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        Public Overloads Sub AlrozaBorraConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            If (Me.AlrozaBorraConfigOperationCompleted Is Nothing) Then
                Me.AlrozaBorraConfigOperationCompleted = AddressOf Me.OnAlrozaBorraConfigOperationCompleted
            End If
            Me.InvokeAsync("AlrozaBorraConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaBorraConfigOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlrozaBorraConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaBorraConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaBorraConfigCompleted(Me, New AlrozaBorraConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' newOmaAdded is sent as a single string element named after the parameter, after the user
        ''' and IP.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://lensvendor.example/DataFeed/AlrozaInsertaConfig", RequestNamespace:="http://lensvendor.example/DataFeed/", ResponseNamespace:="http://lensvendor.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaInsertaConfig(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal newOmaAdded As String)
            ' The five values are sent in declaration order, with the current code and message
            ' included because they are ByRef.
            Dim results() As Object = Me.Invoke("AlrozaInsertaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, newOmaAdded})
            ' As in the other Subs, the code is at index 0 and the message at index 1.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
    End Class
    
End Namespace
