' Client-side SOAP proxy operations for product parameters, product categories and application
' permissions, together with typed completion arguments for asynchronous calls. Each operation
' comes as a blocking method and a pair of Async overloads. The blocking method calls Invoke and
' copies the reply values back into the caller's ByRef CODIGO_RETORNO and MENSAJE_ERROR. The Async
' overloads start InvokeAsync with a completion callback that is created once and then reused;
' when the call ends, the callback wraps the base InvokeCompletedEventArgs in a typed args object
' and raises the matching Completed event. A handler must be attached before the Async call
' starts, because the callback raises the event only when a handler is present. The args classes
' keep the raw results array and expose fixed positions in it, throwing instead when the call
' failed or was cancelled.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSDataFeedLocal
    
    Partial Public Class ServiceDataFeed
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaProductoParametros", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaProductoParametros(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Invoke sends all four values as the wrapped document/literal request body and blocks
            ' until the reply arrives. CODIGO_RETORNO and MENSAJE_ERROR are sent with whatever
            ' values they hold now, because the operation treats them as in/out. The returned
            ' array carries only the reply's output values, in declaration order.
            Dim results() As Object = Me.Invoke("ActualizaProductoParametros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' This operation returns no value, so its out parameters start at index 0. In the
            ' Function operations below, index 0 holds the return value and these two move to 1
            ' and 2; mixing the layouts up would cast a string to Integer and throw
            ' InvalidCastException.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaProductoParametrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Passes Nothing as userState, so the completed event reports UserState as Nothing and
            ' a shared handler has no token to tell overlapping calls apart.
            Me.ActualizaProductoParametrosAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaProductoParametrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is built on the first async use and stored, so each later call
            ' reuses the same delegate instead of allocating a new one.
            If (Me.ActualizaProductoParametrosOperationCompleted Is Nothing) Then
                Me.ActualizaProductoParametrosOperationCompleted = AddressOf Me.OnActualizaProductoParametrosOperationCompleted
            End If
            ' Returns at once while the request runs in the background. The ByVal CODIGO_RETORNO
            ' and MENSAJE_ERROR are only sent; their reply values reach the caller solely through
            ' the Completed event args, never through these parameters.
            Me.InvokeAsync("ActualizaProductoParametros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaProductoParametrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the async call ends, whether it succeeded, failed or was cancelled; arg is the
        ''' base class's InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnActualizaProductoParametrosOperationCompleted(ByVal arg As Object)
            ' ActualizaProductoParametrosCompletedEvent is the backing delegate that VB creates
            ' for the event. When no handler is attached, no args are built and the outcome is
            ' dropped, including any error.
            If (Not (Me.ActualizaProductoParametrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged; the args class
                ' decides which index holds which value.
                RaiseEvent ActualizaProductoParametrosCompleted(Me, New ActualizaProductoParametrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ProdParametros_UploadSAP", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProdParametros_UploadSAP(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String) As Boolean
            ' This operation returns Boolean, so the reply array is ordered return value first,
            ' then the out parameters.
            Dim results() As Object = Me.Invoke("ProdParametros_UploadSAP", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user})
            ' With the return value at 0, CODIGO_RETORNO sits at 1 and MENSAJE_ERROR at 2.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The Boolean is cast last, after both ByRef outputs are set, so the caller sees the
            ' code and message even though the return value is read from the front of the array.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProdParametros_UploadSAPAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String)
            ' Shorter overload; forwards with a Nothing userState.
            Me.ProdParametros_UploadSAPAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProdParametros_UploadSAPAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal userState As Object)
            ' Same lazy, once-only setup of the stored callback as the other Async operations.
            If (Me.ProdParametros_UploadSAPOperationCompleted Is Nothing) Then
                Me.ProdParametros_UploadSAPOperationCompleted = AddressOf Me.OnProdParametros_UploadSAPOperationCompleted
            End If
            ' Only user carries input here; the code and message are sent with the values given
            ' and come back solely through the event args.
            Me.InvokeAsync("ProdParametros_UploadSAP", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user}, Me.ProdParametros_UploadSAPOperationCompleted, userState)
        End Sub
        
        Private Sub OnProdParametros_UploadSAPOperationCompleted(ByVal arg As Object)
            ' Skips building args when nothing subscribes to ProdParametros_UploadSAPCompleted.
            If (Not (Me.ProdParametros_UploadSAPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProdParametros_UploadSAPCompleted(Me, New ProdParametros_UploadSAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaProductoCategoria", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaProductoCategoria(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal categoria As String) As System.Data.DataSet
            ' Sends the user and category filter and blocks for the reply.
            Dim results() As Object = Me.Invoke("ConsultaProductoCategoria", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, categoria})
            ' The DataSet return occupies index 0, so the code and message follow at 1 and 2.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' CType on a Nothing element yields Nothing, so a reply without a DataSet reaches the
            ' caller as Nothing rather than raising an error.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaProductoCategoriaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal categoria As String)
            ' Forwards with a Nothing userState.
            Me.ConsultaProductoCategoriaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, categoria, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaProductoCategoriaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal categoria As String, ByVal userState As Object)
            ' Callback stored on first use and reused afterward.
            If (Me.ConsultaProductoCategoriaOperationCompleted Is Nothing) Then
                Me.ConsultaProductoCategoriaOperationCompleted = AddressOf Me.OnConsultaProductoCategoriaOperationCompleted
            End If
            ' The DataSet, code and message come back only through
            ' ConsultaProductoCategoriaCompleted.
            Me.InvokeAsync("ConsultaProductoCategoria", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, categoria}, Me.ConsultaProductoCategoriaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaProductoCategoriaOperationCompleted(ByVal arg As Object)
            ' With no handler on ConsultaProductoCategoriaCompleted, the result is discarded.
            If (Not (Me.ConsultaProductoCategoriaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaProductoCategoriaCompleted(Me, New ConsultaProductoCategoriaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaProductoCategoria", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaProductoCategoria(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Same shape as ActualizaProductoParametros: a Sub sending a DataTable, with no return
            ' value.
            Dim results() As Object = Me.Invoke("ActualizaProductoCategoria", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' No return value, so the outputs sit at indices 0 and 1.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaProductoCategoriaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.ActualizaProductoCategoriaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaProductoCategoriaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Callback stored on first use and reused afterward.
            If (Me.ActualizaProductoCategoriaOperationCompleted Is Nothing) Then
                Me.ActualizaProductoCategoriaOperationCompleted = AddressOf Me.OnActualizaProductoCategoriaOperationCompleted
            End If
            ' Any reply values come back only through ActualizaProductoCategoriaCompleted.
            Me.InvokeAsync("ActualizaProductoCategoria", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaProductoCategoriaOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaProductoCategoriaOperationCompleted(ByVal arg As Object)
            ' With no handler attached, completion is silently dropped, including errors.
            If (Not (Me.ActualizaProductoCategoriaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActualizaProductoCategoriaCompleted(Me, New ActualizaProductoCategoriaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ProdCategoria_UploadSAP", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ProdCategoria_UploadSAP(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String) As Boolean
            ' Same Boolean-returning layout as ProdParametros_UploadSAP.
            Dim results() As Object = Me.Invoke("ProdCategoria_UploadSAP", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user})
            ' Index 0 is the Boolean, so the code is at 1 and the message at 2.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ProdCategoria_UploadSAPAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String)
            ' Forwards with a Nothing userState.
            Me.ProdCategoria_UploadSAPAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ProdCategoria_UploadSAPAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal userState As Object)
            ' Callback stored on first use and reused afterward.
            If (Me.ProdCategoria_UploadSAPOperationCompleted Is Nothing) Then
                Me.ProdCategoria_UploadSAPOperationCompleted = AddressOf Me.OnProdCategoria_UploadSAPOperationCompleted
            End If
            ' The Boolean result and the outputs are delivered only through
            ' ProdCategoria_UploadSAPCompleted.
            Me.InvokeAsync("ProdCategoria_UploadSAP", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user}, Me.ProdCategoria_UploadSAPOperationCompleted, userState)
        End Sub
        
        Private Sub OnProdCategoria_UploadSAPOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when ProdCategoria_UploadSAPCompleted has no handler.
            If (Not (Me.ProdCategoria_UploadSAPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ProdCategoria_UploadSAPCompleted(Me, New ProdCategoria_UploadSAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaPermisosAplicacion", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaPermisosAplicacion(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal app As Integer) As System.Data.DataSet
            ' app is sent as an Integer, alongside the user, to select which permission set is
            ' returned.
            Dim results() As Object = Me.Invoke("ConsultaPermisosAplicacion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, app})
            ' The DataSet return takes index 0, so the code and message are at 1 and 2.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' An absent DataSet in the reply becomes Nothing for the caller.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaPermisosAplicacionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal app As Integer)
            ' Forwards with a Nothing userState.
            Me.ConsultaPermisosAplicacionAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, app, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaPermisosAplicacionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal app As Integer, ByVal userState As Object)
            ' Callback stored on first use and reused afterward.
            If (Me.ConsultaPermisosAplicacionOperationCompleted Is Nothing) Then
                Me.ConsultaPermisosAplicacionOperationCompleted = AddressOf Me.OnConsultaPermisosAplicacionOperationCompleted
            End If
            ' Results arrive only through ConsultaPermisosAplicacionCompleted.
            Me.InvokeAsync("ConsultaPermisosAplicacion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, app}, Me.ConsultaPermisosAplicacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaPermisosAplicacionOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when ConsultaPermisosAplicacionCompleted has no handler.
            If (Not (Me.ConsultaPermisosAplicacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaPermisosAplicacionCompleted(Me, New ConsultaPermisosAplicacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaPermisosAplicacion", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActualizaPermisosAplicacion(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable) As Boolean
            ' Unlike the two product "Actualiza" operations, which are Subs, this one returns
            ' Boolean, so its reply layout is shifted by one.
            Dim results() As Object = Me.Invoke("ActualizaPermisosAplicacion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' The Boolean return is at 0, so CODIGO_RETORNO is read from 1, not 0 as in
            ' ActualizaProductoCategoria.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ActualizaPermisosAplicacionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.ActualizaPermisosAplicacionAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaPermisosAplicacionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Callback stored on first use and reused afterward.
            If (Me.ActualizaPermisosAplicacionOperationCompleted Is Nothing) Then
                Me.ActualizaPermisosAplicacionOperationCompleted = AddressOf Me.OnActualizaPermisosAplicacionOperationCompleted
            End If
            ' The DataTable is sent as given; results arrive only through
            ' ActualizaPermisosAplicacionCompleted.
            Me.InvokeAsync("ActualizaPermisosAplicacion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaPermisosAplicacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaPermisosAplicacionOperationCompleted(ByVal arg As Object)
            ' Completion is dropped when ActualizaPermisosAplicacionCompleted has no handler.
            If (Not (Me.ActualizaPermisosAplicacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActualizaPermisosAplicacionCompleted(Me, New ActualizaPermisosAplicacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Shadows lets this public method stand in for the base class's protected CancelAsync,
            ' so callers can cancel a pending call by the userState they supplied. A cancelled
            ' call still completes, with Cancelled set to True, and reading any typed result from
            ' its args then throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for an absolute URL whose host is named localhost, in any letter case,
        ''' and whose port is 1024 or above. For example, a localhost URL on port 8080 passes, while
        ''' one with no explicit port uses http's default 80 and fails.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for a Nothing url before any parsing takes place.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed URL, and nothing here
            ' catches it.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host is compared as text, so a loopback address written as digits does not count
            ' as localhost.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AlrozaConsultaConfiguracionPantallasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values in wire order, stored as handed over by the completion callback.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds these args. The base class keeps the
        ''' exception, the cancelled flag and userState for RaiseExceptionIfNecessary.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                ' RaiseExceptionIfNecessary throws InvalidOperationException if the call was
                ' cancelled, or TargetInvocationException wrapping Error if it failed. Either way,
                ' the results array is never indexed in those cases.
                Me.RaiseExceptionIfNecessary
                ' This operation returns a DataTable, so it sits at index 0, ahead of the code and
                ' the message.
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1, because the return value takes index 0.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2, the last output in the reply.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaConexionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds two reply strings and no code or message fields.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor stores the error and cancellation state that every property
            ' below checks before reading.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property DBName() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The first reply value, at index 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property SAPConn() As String
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' The second reply value, at index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class TestConexionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply values for an operation without a return value, so the outputs start at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 here, unlike the classes whose operation returns a value, where the code
                ' is at 1.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1, directly after the code.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPublickeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Four reply values with no return value, so the outputs occupy indices 0 to 3.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0, because this operation has no return value ahead of the outputs.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property publicKey() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A string output at index 2, after the code and the message.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property sesion() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer output at index 3, the last position; reading it after a failure
                ' throws instead of casting a missing value.
                Return CType(Me.results(3),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AutenticaClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Four outputs with no return value, in the same layout as the getPublickey args.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property idCliente() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer output at index 2.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property perfil() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A string output at index 3.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CambiaPwdClienteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three outputs with no return value, at indices 0 to 2.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property idCliente() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' An Integer output at index 2.
                Return CType(Me.results(2),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class devuelveElPedidoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The operation returns a string at index 0, so the outputs follow from index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The string return value.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1, shifted past the return value.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GetListaPedidosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Integer return at 0, followed by the code, the message and one more string output.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' The Integer return value at index 0.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property CODIGO_RETORNO() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 1, after the return value.
                Return CType(Me.results(1),Integer)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property MENSAJE_ERROR() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 2.
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property resultSerialized() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A string output at index 3, the final position in this reply.
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
End Namespace
