' Client-side SOAP proxy members for a remote data-feed web service. Each blocking method sends
' its arguments through Invoke and copies the returned object array back into its return value and
' ByRef parameters. Three of the four operations also have an asynchronous path: an XxxAsync
' overload calls InvokeAsync, which lands in a private OnXxxOperationCompleted callback that
' raises the matching Completed event with the results, error, cancellation flag and user state.
' The callback delegates are kept in per-operation fields that are created on first use and then
' reused. The block of event declarations at the top adds further Completed events to the class.
Option Strict On
Option Explicit On


Namespace WSDataFeedLocal
    
    Partial Public Class ServiceDataFeed
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' VB gives each declared event a hidden backing field named after the event plus Event,
        ''' such as getIndiceNormalizadoCompletedEvent. The completion callbacks below test a field
        ''' of that kind for Nothing to learn whether any handler is attached.
        ''' </summary>
        Public Event AlrozaConsultaDenominacionRawMaterialCompleted As AlrozaConsultaDenominacionRawMaterialCompletedEventHandler
        
        Public Event AlrozaActualizaListaProductosCompleted As AlrozaActualizaListaProductosCompletedEventHandler
        
        Public Event AlrozaBorraConfigCompleted As AlrozaBorraConfigCompletedEventHandler
        
        Public Event AlrozaInsertaConfigCompleted As AlrozaInsertaConfigCompletedEventHandler
        
        Public Event AlrozaActualizaMacrosTallaCompleted As AlrozaActualizaMacrosTallaCompletedEventHandler
        
        Public Event AlrozaActualizaMarcasLaserCompleted As AlrozaActualizaMarcasLaserCompletedEventHandler
        
        Public Event AlrozaActualizaEspesoresCompleted As AlrozaActualizaEspesoresCompletedEventHandler
        
        Public Event AlrozaActualizaEspesoresBordeCompleted As AlrozaActualizaEspesoresBordeCompletedEventHandler
        
        Public Event AlrozaActualizaSTCompleted As AlrozaActualizaSTCompletedEventHandler
        
        Public Event AlrozaActualizaProductoFamiliaCompleted As AlrozaActualizaProductoFamiliaCompletedEventHandler
        
        Public Event AlrozaActualizaFabricanteSTCompleted As AlrozaActualizaFabricanteSTCompletedEventHandler
        
        Public Event getIndiceNormalizadoCompleted As getIndiceNormalizadoCompletedEventHandler
        
        Public Event AlrozaActualizaFamiliaSTCompleted As AlrozaActualizaFamiliaSTCompletedEventHandler
        
        Public Event AlrozaActualizaAnillasCompleted As AlrozaActualizaAnillasCompletedEventHandler
        
        Public Event ConsultaDissenyCompleted As ConsultaDissenyCompletedEventHandler
        
        Public Event ConsultaProductoCompleted As ConsultaProductoCompletedEventHandler
        
        Public Event ActualizaProductoCompleted As ActualizaProductoCompletedEventHandler
        
        Public Event ConsultaListaClientesCompleted As ConsultaListaClientesCompletedEventHandler
        
        Public Event ConsultaListaErroresCompleted As ConsultaListaErroresCompletedEventHandler
        
        Public Event ConsultaBonusClienteCompleted As ConsultaBonusClienteCompletedEventHandler
        
        Public Event ConsultaOMAClienteCompleted As ConsultaOMAClienteCompletedEventHandler
        
        Public Event ConsultaPeticionesClienteCompleted As ConsultaPeticionesClienteCompletedEventHandler
        
        Public Event ConsultaCorreccionsAdicioCompleted As ConsultaCorreccionsAdicioCompletedEventHandler
        
        Public Event ActualizaCorreccionsAdicioCompleted As ActualizaCorreccionsAdicioCompletedEventHandler
        
        Public Event ConsultaCorreccionsEsferaCompleted As ConsultaCorreccionsEsferaCompletedEventHandler
        
        Public Event ActualizaCorreccionsEsferaCompleted As ActualizaCorreccionsEsferaCompletedEventHandler
        
        Public Event ConsultaOfertaCompleted As ConsultaOfertaCompletedEventHandler
        
        Public Event ActualizaOfertaCompleted As ActualizaOfertaCompletedEventHandler
        
        Public Event ConsultaRestriccionesCompleted As ConsultaRestriccionesCompletedEventHandler
        
        Public Event ActualizaRestriccionesCompleted As ActualizaRestriccionesCompletedEventHandler
        
        Public Event ConsultaRestriccionesAlturaCompleted As ConsultaRestriccionesAlturaCompletedEventHandler
        
        Public Event ConsultaJerarquiaCompleted As ConsultaJerarquiaCompletedEventHandler
        
        Public Event traspasaCreditoCompleted As traspasaCreditoCompletedEventHandler
        
        Public Event ActualizaRestriccionesAlturaCompleted As ActualizaRestriccionesAlturaCompletedEventHandler
        
        Public Event ConsultaProductoParametrosCompleted As ConsultaProductoParametrosCompletedEventHandler
        
        Public Event ActualizaProductoParametrosCompleted As ActualizaProductoParametrosCompletedEventHandler
        
        Public Event ProdParametros_UploadSAPCompleted As ProdParametros_UploadSAPCompletedEventHandler
        
        Public Event ConsultaProductoCategoriaCompleted As ConsultaProductoCategoriaCompletedEventHandler
        
        Public Event ActualizaProductoCategoriaCompleted As ActualizaProductoCategoriaCompletedEventHandler
        
        Public Event ProdCategoria_UploadSAPCompleted As ProdCategoria_UploadSAPCompletedEventHandler
        
        Public Event ConsultaPermisosAplicacionCompleted As ConsultaPermisosAplicacionCompletedEventHandler
        
        Public Event ActualizaPermisosAplicacionCompleted As ActualizaPermisosAplicacionCompletedEventHandler
        
        ''' <summary>
        ''' The attribute fixes the SOAPAction header and the namespaces. With Literal use and
        ''' Wrapped style, the four arguments travel as child elements of one
        ''' AlrozaConsultaConfiguracionPantallas request element, and the reply is unwrapped the
        ''' same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/DataFeed/AlrozaConsultaConfiguracionPantallas", RequestNamespace:="http://webservice.example/DataFeed/", ResponseNamespace:="http://webservice.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaConfiguracionPantallas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataTable
            ' Invoke sends every argument, including the current values of the ByRef code and
            ' message. It returns the function result first, followed by the ByRef values in
            ' declaration order: results(0) is the table, results(1) the code and results(2) the
            ' message.
            Dim results() As Object = Me.Invoke("AlrozaConsultaConfiguracionPantallas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            ' CType from Object to Integer turns Nothing into 0, so a reply without a code leaves
            ' CODIGO_RETORNO at 0 rather than throwing. A value of an incompatible type does
            ' throw.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Both ByRef values are copied before the table is returned, so callers see the code
            ' and message even when the table is Nothing.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' This shortcut overload passes Nothing as the user state, so the completion event's
        ''' UserState is Nothing.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaConfiguracionPantallasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaConfiguracionPantallasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        ''' <summary>
        ''' Here the code and message are ByVal, so their values are only sent. Whatever the service
        ''' returns for them reaches the caller through the event arguments' Results, never back
        ''' into the variables passed in.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaConfiguracionPantallasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            ' The delegate is created on the first asynchronous call, and the same instance is
            ' reused on later calls, so every asynchronous call of this operation ends in the same
            ' callback.
            If (Me.AlrozaConsultaConfiguracionPantallasOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaConfiguracionPantallasOperationCompleted = AddressOf Me.OnAlrozaConsultaConfiguracionPantallasOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, the
            ' stored delegate is called with an InvokeCompletedEventArgs, which the callback below
            ' casts back from Object.
            Me.InvokeAsync("AlrozaConsultaConfiguracionPantallas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaConfiguracionPantallasOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlrozaConsultaConfiguracionPantallasOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the completion is dropped without building event
            ' arguments, so the results of a call made with no subscriber are not delivered
            ' anywhere.
            If (Not (Me.AlrozaConsultaConfiguracionPantallasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on unchanged and keeps the blocking method's
                ' layout: table at 0, code at 1, message at 2. Error, Cancelled and UserState are
                ' copied alongside it.
                RaiseEvent AlrozaConsultaConfiguracionPantallasCompleted(Me, New AlrozaConsultaConfiguracionPantallasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both parameters are ByRef and there is no return value, so the call sends the caller's
        ''' current DBName and SAPConn and then overwrites them with results(0) and results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/DataFeed/ConsultaConexion", RequestNamespace:="http://webservice.example/DataFeed/", ResponseNamespace:="http://webservice.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ConsultaConexion(ByRef DBName As String, ByRef SAPConn As String)
            Dim results() As Object = Me.Invoke("ConsultaConexion", New Object() {DBName, SAPConn})
            DBName = CType(results(0),String)
            SAPConn = CType(results(1),String)
        End Sub
        
        ''' <summary>
        ''' Like the other shortcut overloads, this one supplies Nothing as the user state.
        ''' </summary>
        Public Overloads Sub ConsultaConexionAsync(ByVal DBName As String, ByVal SAPConn As String)
            Me.ConsultaConexionAsync(DBName, SAPConn, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two values passed here are only sent. The names returned by the service arrive in
        ''' the event's Results array in the same order as in the blocking call: DBName at 0 and
        ''' SAPConn at 1.
        ''' </summary>
        Public Overloads Sub ConsultaConexionAsync(ByVal DBName As String, ByVal SAPConn As String, ByVal userState As Object)
            If (Me.ConsultaConexionOperationCompleted Is Nothing) Then
                Me.ConsultaConexionOperationCompleted = AddressOf Me.OnConsultaConexionOperationCompleted
            End If
            Me.InvokeAsync("ConsultaConexion", New Object() {DBName, SAPConn}, Me.ConsultaConexionOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaConexionOperationCompleted(ByVal arg As Object)
            ' This is the same subscriber check as in the other callbacks, so a
            ' ConsultaConexionAsync call with no handler attached completes silently.
            If (Not (Me.ConsultaConexionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaConexionCompleted(Me, New ConsultaConexionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/DataFeed/TestConexion", RequestNamespace:="http://webservice.example/DataFeed/", ResponseNamespace:="http://webservice.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub TestConexion(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String)
            ' TestConexion has no return value either, so the code and message are at indexes 0
            ' and 1, not 1 and 2 as in AlrozaConsultaConfiguracionPantallas.
            Dim results() As Object = Me.Invoke("TestConexion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR})
            ' A reply without a code yields 0 here through CType, the same conversion as in the
            ' other operations.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        Public Overloads Sub TestConexionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String)
            Me.TestConexionAsync(CODIGO_RETORNO, MENSAJE_ERROR, Nothing)
        End Sub
        
        ''' <summary>
        ''' The code and message are sent by value only. Their returned values are read from the
        ''' event arguments' Results at indexes 0 and 1, matching the blocking call.
        ''' </summary>
        Public Overloads Sub TestConexionAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userState As Object)
            If (Me.TestConexionOperationCompleted Is Nothing) Then
                Me.TestConexionOperationCompleted = AddressOf Me.OnTestConexionOperationCompleted
            End If
            Me.InvokeAsync("TestConexion", New Object() {CODIGO_RETORNO, MENSAJE_ERROR}, Me.TestConexionOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestConexionOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestConexionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The arguments object carries the raw results array unchanged, so handlers read
                ' the same two-item layout as TestConexion.
                RaiseEvent TestConexionCompleted(Me, New TestConexionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getPublickey exists only in blocking form, with no asynchronous overload alongside it,
        ''' so callers wait for the full round trip.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/DataFeed/getPublickey", RequestNamespace:="http://webservice.example/DataFeed/", ResponseNamespace:="http://webservice.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub getPublickey(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef publicKey As String, ByRef sesion As Integer)
            ' publicKey and sesion are sent in the request as well as read back. userAlroza and
            ' IPOrigen are ByVal, so they appear only in the request and take no slot in results.
            Dim results() As Object = Me.Invoke("getPublickey", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, publicKey, sesion})
            ' With six arguments sent and no return value, the reply holds four items. results(0)
            ' to results(3) map to CODIGO_RETORNO, MENSAJE_ERROR, publicKey and sesion. Positions
            ' 2 and 3 therefore hold the key and session, not the two strings that sit at those
            ' positions in the request array.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            publicKey = CType(results(2),String)
            ' A missing session value becomes 0 through CType and cannot be told apart from a real
            ' session number 0.
            sesion = CType(results(3),Integer)
        End Sub
        
    End Class
    
End Namespace
