' Client-side SOAP calls to a data feed service for customer authentication, password change,
' order assignment and retrieval, order listing, and several calculation and query operations.
' Most operations come as a blocking method that sends its arguments through Invoke and copies the
' response values back into ByRef parameters. Alongside it is an Async pair whose short overload
' forwards a Nothing userState to the long one. The long overload caches a callback delegate in a
' per-operation field and starts InvokeAsync. The matching On...OperationCompleted handler wraps
' the InvokeCompletedEventArgs in a typed event argument and raises the Completed event only when
' a handler is attached. With Option Strict Off, the CType conversions of response values are
' checked at run time, not at compile time.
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
        
        '''<remarks/>
        Public Overloads Sub getPublickeyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal publicKey As String, ByVal sesion As Integer)
            ' Passing Nothing as userState means the completions of overlapping calls cannot be
            ' told apart by UserState in the event arguments. Use the longer overload with a
            ' distinct object per call when several may be pending at once, and do not reuse that
            ' object while its call is still running.
            Me.getPublickeyAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, publicKey, sesion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getPublickeyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal publicKey As String, ByVal sesion As Integer, ByVal userState As Object)
            ' The SendOrPostCallback is bound on the first asynchronous call only and then reused
            ' from this field by every later call. Per-call data therefore travels only through
            ' userState and the event arguments, never through the delegate.
            If (Me.getPublickeyOperationCompleted Is Nothing) Then
                Me.getPublickeyOperationCompleted = AddressOf Me.OngetPublickeyOperationCompleted
            End If
            ' InvokeAsync reads the message layout from this class's method with the given name,
            ' so the array must list the values in that method's parameter order. CODIGO_RETORNO
            ' and MENSAJE_ERROR are sent as request elements too. Any values the service returns
            ' reach the caller only through getPublickeyCompleted, never through these ByVal
            ' arguments.
            Me.InvokeAsync("getPublickey", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, publicKey, sesion}, Me.getPublickeyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the request finishes, on the synchronization context that InvokeAsync
        ''' captured, for example the UI thread of a Windows Forms caller. It receives the
        ''' InvokeCompletedEventArgs typed as Object.
        ''' </summary>
        Private Sub OngetPublickeyOperationCompleted(ByVal arg As Object)
            ' getPublickeyCompletedEvent is the hidden backing delegate that Visual Basic keeps
            ' for the event, and it is Nothing while no handler is attached. In that case the
            ' response, any error and the cancelled flag are discarded without notice.
            If (Not (Me.getPublickeyCompletedEvent) Is Nothing) Then
                ' The cast succeeds because InvokeAsync posts an InvokeCompletedEventArgs to the
                ' delegate cached above. Any other argument would throw InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the returned values in response order. Error is set instead when
                ' the call faulted or the transport failed, and Cancelled is set when CancelAsync
                ' was called with this call's userState.
                RaiseEvent getPublickeyCompleted(Me, New getPublickeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AutenticaCliente", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AutenticaCliente(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal sesion As Integer, ByRef idCliente As Integer, ByRef perfil As String)
            ' Invoke blocks until the response arrives. A SOAP fault throws SoapException and a
            ' transport failure throws WebException, and in both cases no ByRef argument is
            ' updated. The current values of the ByRef parameters go out as request elements as
            ' well, because the wrapped literal style sends every parameter except pure outputs.
            Dim results() As Object = Me.Invoke("AutenticaCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, sesion, idCliente, perfil})
            ' results holds only response values, in response order. This is a Sub with no return
            ' value, so index 0 is CODIGO_RETORNO, 1 is MENSAJE_ERROR, 2 is idCliente and 3 is
            ' perfil. Inputs such as userAlroza or sesion never appear in it. A Nothing entry
            ' becomes 0 through CType for Integer and stays Nothing for String.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            idCliente = CType(results(2),Integer)
            perfil = CType(results(3),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticaClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal sesion As Integer, ByVal idCliente As Integer, ByVal perfil As String)
            Me.AutenticaClienteAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, sesion, idCliente, perfil, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticaClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal sesion As Integer, ByVal idCliente As Integer, ByVal perfil As String, ByVal userState As Object)
            If (Me.AutenticaClienteOperationCompleted Is Nothing) Then
                Me.AutenticaClienteOperationCompleted = AddressOf Me.OnAutenticaClienteOperationCompleted
            End If
            ' idCliente and perfil are ByVal on this path, so the client id and profile returned
            ' by the service arrive only in AutenticaClienteCompletedEventArgs. The caller's
            ' variables are never updated.
            Me.InvokeAsync("AutenticaCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, sesion, idCliente, perfil}, Me.AutenticaClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnAutenticaClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.AutenticaClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the captured context. Handlers should check Error and Cancelled before
                ' reading the returned values from the event arguments.
                RaiseEvent AutenticaClienteCompleted(Me, New AutenticaClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/CambiaPwdCliente", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub CambiaPwdCliente(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer, ByRef idCliente As Integer)
            ' Response layout for this Sub: results(0) is CODIGO_RETORNO, results(1) is
            ' MENSAJE_ERROR and results(2) is idCliente. passAlroza and passNuevoAlroza are
            ' request-only, and neither is echoed back.
            Dim results() As Object = Me.Invoke("CambiaPwdCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, passNuevoAlroza, sesion, idCliente})
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            idCliente = CType(results(2),Integer)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambiaPwdClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer, ByVal idCliente As Integer)
            Me.CambiaPwdClienteAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, passNuevoAlroza, sesion, idCliente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CambiaPwdClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal passAlroza As String, ByVal passNuevoAlroza As String, ByVal sesion As Integer, ByVal idCliente As Integer, ByVal userState As Object)
            ' Same lazy binding as the other Async methods. Once set, the field keeps pointing at
            ' OnCambiaPwdClienteOperationCompleted for the life of this proxy instance.
            If (Me.CambiaPwdClienteOperationCompleted Is Nothing) Then
                Me.CambiaPwdClienteOperationCompleted = AddressOf Me.OnCambiaPwdClienteOperationCompleted
            End If
            ' idCliente is sent as an input here. The value the service sets comes back only
            ' through CambiaPwdClienteCompletedEventArgs.
            Me.InvokeAsync("CambiaPwdCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, passAlroza, passNuevoAlroza, sesion, idCliente}, Me.CambiaPwdClienteOperationCompleted, userState)
        End Sub
        
        Private Sub OnCambiaPwdClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.CambiaPwdClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CambiaPwdClienteCompleted(Me, New CambiaPwdClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/asignaAlPedido", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub asignaAlPedido(ByVal unpedido As Object)
            ' The response carries no values, so the result array of Invoke is not read, but a
            ' fault still throws. Because unpedido is typed Object, XmlSerializer must know its
            ' runtime type. A type not declared for this call makes serialization fail with
            ' InvalidOperationException before anything is sent.
            Me.Invoke("asignaAlPedido", New Object() {unpedido})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub asignaAlPedidoAsync(ByVal unpedido As Object)
            Me.asignaAlPedidoAsync(unpedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub asignaAlPedidoAsync(ByVal unpedido As Object, ByVal userState As Object)
            If (Me.asignaAlPedidoOperationCompleted Is Nothing) Then
                Me.asignaAlPedidoOperationCompleted = AddressOf Me.OnasignaAlPedidoOperationCompleted
            End If
            ' Completion of this call carries no result data. Only error, cancellation and
            ' userState reach the handler.
            Me.InvokeAsync("asignaAlPedido", New Object() {unpedido}, Me.asignaAlPedidoOperationCompleted, userState)
        End Sub
        
        Private Sub OnasignaAlPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.asignaAlPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With nothing to return, the plain AsyncCompletedEventArgs is raised instead of a
                ' typed class. A subscriber learns of a fault only by checking its Error property.
                RaiseEvent asignaAlPedidoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/devuelveElPedido", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function devuelveElPedido(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal jobReference As String) As String
            ' This is a Function, so the return value comes first in results. Index 0 is the
            ' returned string, 1 is CODIGO_RETORNO and 2 is MENSAJE_ERROR. That shifts each output
            ' one place compared with the Sub-style methods: CODIGO_RETORNO is results(1) here but
            ' results(0) in AutenticaCliente.
            Dim results() As Object = Me.Invoke("devuelveElPedido", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, jobReference})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Read last, after the ByRef outputs have been assigned. A Nothing return value stays
            ' Nothing rather than becoming an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub devuelveElPedidoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal jobReference As String)
            Me.devuelveElPedidoAsync(CODIGO_RETORNO, MENSAJE_ERROR, jobReference, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub devuelveElPedidoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal jobReference As String, ByVal userState As Object)
            If (Me.devuelveElPedidoOperationCompleted Is Nothing) Then
                Me.devuelveElPedidoOperationCompleted = AddressOf Me.OndevuelveElPedidoOperationCompleted
            End If
            ' jobReference is the only value the service needs from the caller here. The
            ' CODIGO_RETORNO and MENSAJE_ERROR sent alongside it are just the ByVal copies passed
            ' in.
            Me.InvokeAsync("devuelveElPedido", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, jobReference}, Me.devuelveElPedidoOperationCompleted, userState)
        End Sub
        
        Private Sub OndevuelveElPedidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.devuelveElPedidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent devuelveElPedidoCompleted(Me, New devuelveElPedidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/GetListaPedidos", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetListaPedidos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IpOrigen As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByRef resultSerialized As String) As Integer
            ' Function layout with one more output: results is {return Integer, CODIGO_RETORNO,
            ' MENSAJE_ERROR, resultSerialized}. fechaIni and fechaFin are plain strings sent
            ' unchanged, so their format is whatever the service parses, and nothing here checks
            ' them.
            Dim results() As Object = Me.Invoke("GetListaPedidos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IpOrigen, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            resultSerialized = CType(results(3),String)
            ' The integer return value is separate from CODIGO_RETORNO, and both reach the caller:
            ' one as the function result, the other through the ByRef parameter.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetListaPedidosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IpOrigen As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByVal resultSerialized As String)
            Me.GetListaPedidosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IpOrigen, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetListaPedidosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IpOrigen As String, ByVal fechaIni As String, ByVal fechaFin As String, ByVal referenciaFiltro As String, ByVal productoFiltro As String, ByVal resultSerialized As String, ByVal userState As Object)
            If (Me.GetListaPedidosOperationCompleted Is Nothing) Then
                Me.GetListaPedidosOperationCompleted = AddressOf Me.OnGetListaPedidosOperationCompleted
            End If
            ' Nine request values in parameter order, including the caller's current
            ' resultSerialized. The list itself is returned only inside
            ' GetListaPedidosCompletedEventArgs.
            Me.InvokeAsync("GetListaPedidos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IpOrigen, fechaIni, fechaFin, referenciaFiltro, productoFiltro, resultSerialized}, Me.GetListaPedidosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetListaPedidosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetListaPedidosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetListaPedidosCompleted(Me, New GetListaPedidosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaCalculoBases", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaCalculoBases(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef resultSerialized As String, ByRef dtBases As System.Data.DataTable, ByRef dtDatosBlankRange As System.Data.DataTable)
            ' Both DataTables are serialized into the request with their current rows.
            ' XmlSerializer refuses a DataTable whose TableName is not set, so such a table makes
            ' the call fail before it is sent.
            Dim results() As Object = Me.Invoke("AlrozaCalculoBases", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, dtBases, dtDatosBlankRange})
            ' results has five entries: 0 is CODIGO_RETORNO, 1 is MENSAJE_ERROR, 2 is
            ' resultSerialized, 3 is dtBases and 4 is dtDatosBlankRange.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            resultSerialized = CType(results(2),String)
            ' The tables come from deserializing the response, so the caller's references are
            ' replaced with new DataTable instances rather than filled in place. Any other
            ' references to the old tables keep the old rows.
            dtBases = CType(results(3),System.Data.DataTable)
            dtDatosBlankRange = CType(results(4),System.Data.DataTable)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaCalculoBasesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal dtBases As System.Data.DataTable, ByVal dtDatosBlankRange As System.Data.DataTable)
            Me.AlrozaCalculoBasesAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, dtBases, dtDatosBlankRange, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaCalculoBasesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal dtBases As System.Data.DataTable, ByVal dtDatosBlankRange As System.Data.DataTable, ByVal userState As Object)
            If (Me.AlrozaCalculoBasesOperationCompleted Is Nothing) Then
                Me.AlrozaCalculoBasesOperationCompleted = AddressOf Me.OnAlrozaCalculoBasesOperationCompleted
            End If
            ' The two DataTables are ByVal here, so the tables returned by the service are
            ' reachable only through AlrozaCalculoBasesCompletedEventArgs once the call completes.
            Me.InvokeAsync("AlrozaCalculoBases", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, dtBases, dtDatosBlankRange}, Me.AlrozaCalculoBasesOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlrozaCalculoBasesOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaCalculoBasesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event arguments carry all five returned values, in the same order as
                ' the blocking call reads them.
                RaiseEvent AlrozaCalculoBasesCompleted(Me, New AlrozaCalculoBasesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/pruebaAlrozaConsultaCredito", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pruebaAlrozaConsultaCredito(ByVal churroOma As String) As String
            ' A single string goes in and a single string comes back, so results(0) is the return
            ' value and there are no ByRef outputs to copy.
            Dim results() As Object = Me.Invoke("pruebaAlrozaConsultaCredito", New Object() {churroOma})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub pruebaAlrozaConsultaCreditoAsync(ByVal churroOma As String)
            Me.pruebaAlrozaConsultaCreditoAsync(churroOma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pruebaAlrozaConsultaCreditoAsync(ByVal churroOma As String, ByVal userState As Object)
            If (Me.pruebaAlrozaConsultaCreditoOperationCompleted Is Nothing) Then
                Me.pruebaAlrozaConsultaCreditoOperationCompleted = AddressOf Me.OnpruebaAlrozaConsultaCreditoOperationCompleted
            End If
            ' churroOma is the only request element. The returned string is available only from
            ' pruebaAlrozaConsultaCreditoCompletedEventArgs.
            Me.InvokeAsync("pruebaAlrozaConsultaCredito", New Object() {churroOma}, Me.pruebaAlrozaConsultaCreditoOperationCompleted, userState)
        End Sub
        
        Private Sub OnpruebaAlrozaConsultaCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.pruebaAlrozaConsultaCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pruebaAlrozaConsultaCreditoCompleted(Me, New pruebaAlrozaConsultaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/pruebaFormasMN", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function pruebaFormasMN(ByVal churroOma As String) As String
            ' Same one-string-in, one-string-out shape as pruebaAlrozaConsultaCredito, but it uses
            ' its own SOAP action and element name, so the two cannot be swapped.
            Dim results() As Object = Me.Invoke("pruebaFormasMN", New Object() {churroOma})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub pruebaFormasMNAsync(ByVal churroOma As String)
            Me.pruebaFormasMNAsync(churroOma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub pruebaFormasMNAsync(ByVal churroOma As String, ByVal userState As Object)
            If (Me.pruebaFormasMNOperationCompleted Is Nothing) Then
                Me.pruebaFormasMNOperationCompleted = AddressOf Me.OnpruebaFormasMNOperationCompleted
            End If
            ' The completion goes to OnpruebaFormasMNOperationCompleted, which raises
            ' pruebaFormasMNCompleted only when a handler is attached.
            Me.InvokeAsync("pruebaFormasMN", New Object() {churroOma}, Me.pruebaFormasMNOperationCompleted, userState)
        End Sub
        
        Private Sub OnpruebaFormasMNOperationCompleted(ByVal arg As Object)
            If (Not (Me.pruebaFormasMNCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent pruebaFormasMNCompleted(Me, New pruebaFormasMNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaCalculoCurvas", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaCalculoCurvas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef resultSerialized As String, ByVal grabarPedido As Boolean)
            ' grabarPedido is request-only, while resultSerialized is both sent and replaced by
            ' the response value.
            Dim results() As Object = Me.Invoke("AlrozaCalculoCurvas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, grabarPedido})
            ' results has three entries: 0 is CODIGO_RETORNO, 1 is MENSAJE_ERROR and 2 is
            ' resultSerialized. grabarPedido is not echoed back.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            resultSerialized = CType(results(2),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaCalculoCurvasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal grabarPedido As Boolean)
            Me.AlrozaCalculoCurvasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, grabarPedido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaCalculoCurvasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal grabarPedido As Boolean, ByVal userState As Object)
            If (Me.AlrozaCalculoCurvasOperationCompleted Is Nothing) Then
                Me.AlrozaCalculoCurvasOperationCompleted = AddressOf Me.OnAlrozaCalculoCurvasOperationCompleted
            End If
            ' grabarPedido is sent as given. The serialized result comes back only in
            ' AlrozaCalculoCurvasCompletedEventArgs.
            Me.InvokeAsync("AlrozaCalculoCurvas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, grabarPedido}, Me.AlrozaCalculoCurvasOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlrozaCalculoCurvasOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaCalculoCurvasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaCalculoCurvasCompleted(Me, New AlrozaCalculoCurvasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/AlrozaConsultaAreaVenta", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaConsultaAreaVenta(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef resultSerialized As String)
            ' Only userAlroza and IPOrigen are pure inputs here. The other three values are sent
            ' with their current contents and then overwritten from the response.
            Dim results() As Object = Me.Invoke("AlrozaConsultaAreaVenta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized})
            ' Sub layout: results(0) is CODIGO_RETORNO, results(1) is MENSAJE_ERROR and results(2)
            ' is resultSerialized. A fault throws before any of them is assigned.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            resultSerialized = CType(results(2),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaConsultaAreaVentaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String)
            Me.AlrozaConsultaAreaVentaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlrozaConsultaAreaVentaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' The delegate is bound on the first call and cached like the others. It names
            ' OnAlrozaConsultaAreaVentaOperationCompleted as the method that receives the
            ' completion.
            If (Me.AlrozaConsultaAreaVentaOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaAreaVentaOperationCompleted = AddressOf Me.OnAlrozaConsultaAreaVentaOperationCompleted
            End If
            ' resultSerialized is ByVal on this path, so whatever the service returns never
            ' reaches the caller's variable. It can be read only from the completion that the
            ' cached delegate delivers.
            Me.InvokeAsync("AlrozaConsultaAreaVenta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized}, Me.AlrozaConsultaAreaVentaOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
