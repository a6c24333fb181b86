' Client proxy that calls seven remote SOAP operations over HTTP by deriving from
' SoapHttpClientProtocol, and offers each one as a blocking method plus a pair of event-based
' asynchronous methods. A blocking call packs its arguments, in declaration order, into an Object
' array for Invoke. It then unpacks the reply array, where index 0 is the return value and the
' later indexes are the ByRef arguments in order. An asynchronous call goes through InvokeAsync
' with a lazily cached SendOrPostCallback, whose handler turns the base InvokeCompletedEventArgs
' into the operation's own completed event. The shadowed Url and UseDefaultCredentials properties
' share one flag, so default credentials switched on for a localhost endpoint are switched off
' when the address later moves away, unless the caller chose them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAlrozaSOAP

    ''' <summary>
    ''' The two XmlInclude attributes let the XML serializer write and read ValuePair arrays and
    ''' Bindable instances where the declared type is only Object, as with ocCAV and ocCD in
    ''' obtenerDatosClienteIntegrado2. DebuggerStepThrough makes the debugger step over these
    ''' members. The binding name and namespace here, with each method's SoapDocumentMethod
    ''' attribute, set the SOAPAction header and element names sent, so they must match what the
    ''' service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.9136"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(ValuePair())),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Bindable))>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion callback per operation. Each starts as Nothing, is created on the
        ''' first asynchronous call of its operation and is reused afterward, so repeated calls do
        ''' not allocate a new delegate.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private autenticarAlrozaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obtenerDatosClienteIntegradoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private obtenerDatosClienteIntegrado2OperationCompleted As System.Threading.SendOrPostCallback
        
        Private obtenerListaPedidosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GuardaRegistreAceptacioCondicionsALROZAOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MiraSiHaAceptatCondicionsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials through the shadowed property, or
        ''' when the constructor found a non-local endpoint. While it is False, the Url setter may
        ''' clear default credentials by itself. It starts False as a Boolean field default.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter below while
            ' useDefaultCredentialsSetExplicitly is still False. That setter clears default
            ' credentials here only if the base already held a local address and the configured
            ' one is not local.
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_WSAlrozaSOAP_Service1
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the shadowed property marks the choice as explicit, so the next line
                ' must follow it to clear the flag again. Without it, a later move to a remote
                ' address would keep default credentials switched on. Example: a configured
                ' localhost address on port 8080 enters this branch, and the flag ends False.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address, the flag is set so the Url setter never changes
                ' UseDefaultCredentials. The base value is left as it was.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url only for calls made through a Service1 reference. Code
        ''' holding the object as SoapHttpClientProtocol reaches the base property directly and
        ''' skips the credential check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' address is localhost on port 1024 or above, nobody set the credentials
                ' explicitly, and the new address is not such a localhost one. Moving from
                ' localhost 8080 to localhost 9090 keeps them, while moving to another host clears
                ' them. The check reads MyBase.Url before it is replaced, so it must stay ahead of
                ' the assignment.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Written to MyBase so the flag stays False. Going through the shadowed setter
                    ' would mark the change as the caller's explicit choice.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that any assignment, True or False, records that the caller decided, which
        ''' stops the Url setter from overriding that choice later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        '''<remarks/>
        Public Event autenticarAlrozaCompleted As autenticarAlrozaCompletedEventHandler
        
        '''<remarks/>
        Public Event obtenerDatosClienteIntegradoCompleted As obtenerDatosClienteIntegradoCompletedEventHandler
        
        '''<remarks/>
        Public Event obtenerDatosClienteIntegrado2Completed As obtenerDatosClienteIntegrado2CompletedEventHandler
        
        '''<remarks/>
        Public Event obtenerListaPedidosCompleted As obtenerListaPedidosCompletedEventHandler
        
        '''<remarks/>
        Public Event GuardaRegistreAceptacioCondicionsALROZACompleted As GuardaRegistreAceptacioCondicionsALROZACompletedEventHandler
        
        '''<remarks/>
        Public Event MiraSiHaAceptatCondicionsCompleted As MiraSiHaAceptatCondicionsCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' Invoke blocks until the reply arrives and throws on a SOAP fault or a transport
            ' error. No arguments are sent, so the reply array holds only the return value.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            ' Forwards with a Nothing userState, so the completed event carries Nothing as its
            ' UserState.
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The handler is bound once per proxy instance and then reused by every later
            ' HelloWorldAsync call.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. When the exchange ends, the cached callback is posted
            ' through the synchronization context current at this call, so a call started from a
            ' UI thread raises its event on that thread.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the event's backing field. When nobody has subscribed,
            ' the cast and the event are both skipped.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs built by the base class. Its Results, Error,
                ' Cancelled and UserState are passed into the operation's own argument type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/autenticarAlroza", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function autenticarAlroza(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByRef tipo As Integer, ByRef CodigoRetorno As Integer, ByRef MensajeErrorSAP As String, ByVal sIdioma As String, ByRef PedidoRapido As Boolean) As Integer
            ' The request array lists all seven arguments in declaration order, ByRef ones with
            ' their current values, so tipo, CodigoRetorno, MensajeErrorSAP and PedidoRapido are
            ' also sent to the service.
            Dim results() As Object = Me.Invoke("autenticarAlroza", New Object() {sClienteSAP, sPasswordSAP, tipo, CodigoRetorno, MensajeErrorSAP, sIdioma, PedidoRapido})
            ' The reply array has no slots for the ByVal arguments. Indexes 1 to 4 hold tipo,
            ' CodigoRetorno, MensajeErrorSAP and PedidoRapido in declared order, and index 0 holds
            ' the Integer result. Reordering the ByRef parameters without changing these indexes
            ' would put values into the wrong variables.
            tipo = CType(results(1),Integer)
            CodigoRetorno = CType(results(2),Integer)
            MensajeErrorSAP = CType(results(3),String)
            PedidoRapido = CType(results(4),Boolean)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub autenticarAlrozaAsync(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByVal tipo As Integer, ByVal CodigoRetorno As Integer, ByVal MensajeErrorSAP As String, ByVal sIdioma As String, ByVal PedidoRapido As Boolean)
            ' Here the ByRef arguments of the blocking method are ByVal, so the caller's variables
            ' are never updated. The values the service returns reach the caller only through the
            ' autenticarAlrozaCompleted event arguments.
            Me.autenticarAlrozaAsync(sClienteSAP, sPasswordSAP, tipo, CodigoRetorno, MensajeErrorSAP, sIdioma, PedidoRapido, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub autenticarAlrozaAsync(ByVal sClienteSAP As String, ByVal sPasswordSAP As String, ByVal tipo As Integer, ByVal CodigoRetorno As Integer, ByVal MensajeErrorSAP As String, ByVal sIdioma As String, ByVal PedidoRapido As Boolean, ByVal userState As Object)
            If (Me.autenticarAlrozaOperationCompleted Is Nothing) Then
                Me.autenticarAlrozaOperationCompleted = AddressOf Me.OnautenticarAlrozaOperationCompleted
            End If
            Me.InvokeAsync("autenticarAlroza", New Object() {sClienteSAP, sPasswordSAP, tipo, CodigoRetorno, MensajeErrorSAP, sIdioma, PedidoRapido}, Me.autenticarAlrozaOperationCompleted, userState)
        End Sub
        
        Private Sub OnautenticarAlrozaOperationCompleted(ByVal arg As Object)
            ' With no handler subscribed, the result is discarded, and so is any error or
            ' cancellation. autenticarAlrozaCompletedEvent is the backing field Visual Basic
            ' creates for the event.
            If (Not (Me.autenticarAlrozaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent autenticarAlrozaCompleted(Me, New autenticarAlrozaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/obtenerDatosClienteIntegrado", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function obtenerDatosClienteIntegrado(ByRef cCAV As clsClienteAreaVenta, ByRef cCD As clsClienteDatos, ByRef MensajeErrorSAP As String) As Integer
            ' cCAV and cCD are sent as the current objects and then replaced by objects
            ' deserialized from the reply. References the caller kept from before the call
            ' therefore no longer point at what the variables hold afterward.
            Dim results() As Object = Me.Invoke("obtenerDatosClienteIntegrado", New Object() {cCAV, cCD, MensajeErrorSAP})
            ' Index 1 is cCAV, index 2 is cCD and index 3 is MensajeErrorSAP, matching their order
            ' in the parameter list. Index 0 is the Integer result.
            cCAV = CType(results(1),clsClienteAreaVenta)
            cCD = CType(results(2),clsClienteDatos)
            MensajeErrorSAP = CType(results(3),String)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obtenerDatosClienteIntegradoAsync(ByVal cCAV As clsClienteAreaVenta, ByVal cCD As clsClienteDatos, ByVal MensajeErrorSAP As String)
            Me.obtenerDatosClienteIntegradoAsync(cCAV, cCD, MensajeErrorSAP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obtenerDatosClienteIntegradoAsync(ByVal cCAV As clsClienteAreaVenta, ByVal cCD As clsClienteDatos, ByVal MensajeErrorSAP As String, ByVal userState As Object)
            If (Me.obtenerDatosClienteIntegradoOperationCompleted Is Nothing) Then
                Me.obtenerDatosClienteIntegradoOperationCompleted = AddressOf Me.OnobtenerDatosClienteIntegradoOperationCompleted
            End If
            ' From this form of the call, the completed event is the only route for the objects
            ' returned for cCAV and cCD.
            Me.InvokeAsync("obtenerDatosClienteIntegrado", New Object() {cCAV, cCD, MensajeErrorSAP}, Me.obtenerDatosClienteIntegradoOperationCompleted, userState)
        End Sub
        
        Private Sub OnobtenerDatosClienteIntegradoOperationCompleted(ByVal arg As Object)
            If (Not (Me.obtenerDatosClienteIntegradoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obtenerDatosClienteIntegradoCompleted(Me, New obtenerDatosClienteIntegradoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/obtenerDatosClienteIntegrado2", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function obtenerDatosClienteIntegrado2(ByRef ocCAV As Object, ByRef ocCD As Object, ByRef MensajeErrorSAP As String) As Integer
            ' ocCAV and ocCD are declared as Object, so the serializer writes their runtime type
            ' into the request and picks the type of the returned values from the reply. The
            ' XmlInclude attributes on the class make ValuePair arrays and Bindable known for
            ' this.
            Dim results() As Object = Me.Invoke("obtenerDatosClienteIntegrado2", New Object() {ocCAV, ocCD, MensajeErrorSAP})
            ' CType to Object performs no conversion, so the caller must test the type of the
            ' returned value before using it.
            ocCAV = CType(results(1),Object)
            ocCD = CType(results(2),Object)
            MensajeErrorSAP = CType(results(3),String)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obtenerDatosClienteIntegrado2Async(ByVal ocCAV As Object, ByVal ocCD As Object, ByVal MensajeErrorSAP As String)
            Me.obtenerDatosClienteIntegrado2Async(ocCAV, ocCD, MensajeErrorSAP, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obtenerDatosClienteIntegrado2Async(ByVal ocCAV As Object, ByVal ocCD As Object, ByVal MensajeErrorSAP As String, ByVal userState As Object)
            If (Me.obtenerDatosClienteIntegrado2OperationCompleted Is Nothing) Then
                Me.obtenerDatosClienteIntegrado2OperationCompleted = AddressOf Me.OnobtenerDatosClienteIntegrado2OperationCompleted
            End If
            Me.InvokeAsync("obtenerDatosClienteIntegrado2", New Object() {ocCAV, ocCD, MensajeErrorSAP}, Me.obtenerDatosClienteIntegrado2OperationCompleted, userState)
        End Sub
        
        Private Sub OnobtenerDatosClienteIntegrado2OperationCompleted(ByVal arg As Object)
            If (Not (Me.obtenerDatosClienteIntegrado2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obtenerDatosClienteIntegrado2Completed(Me, New obtenerDatosClienteIntegrado2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/obtenerListaPedidos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function obtenerListaPedidos(ByRef c As clsPedidosLista, ByRef ExportReturnMessage As String, ByVal sIdioma As String) As Integer
            ' sIdioma is sent last but, being ByVal, has no slot in the reply. Index 1 is c and
            ' index 2 is ExportReturnMessage.
            Dim results() As Object = Me.Invoke("obtenerListaPedidos", New Object() {c, ExportReturnMessage, sIdioma})
            c = CType(results(1),clsPedidosLista)
            ExportReturnMessage = CType(results(2),String)
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub obtenerListaPedidosAsync(ByVal c As clsPedidosLista, ByVal ExportReturnMessage As String, ByVal sIdioma As String)
            Me.obtenerListaPedidosAsync(c, ExportReturnMessage, sIdioma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub obtenerListaPedidosAsync(ByVal c As clsPedidosLista, ByVal ExportReturnMessage As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.obtenerListaPedidosOperationCompleted Is Nothing) Then
                Me.obtenerListaPedidosOperationCompleted = AddressOf Me.OnobtenerListaPedidosOperationCompleted
            End If
            Me.InvokeAsync("obtenerListaPedidos", New Object() {c, ExportReturnMessage, sIdioma}, Me.obtenerListaPedidosOperationCompleted, userState)
        End Sub
        
        Private Sub OnobtenerListaPedidosOperationCompleted(ByVal arg As Object)
            If (Not (Me.obtenerListaPedidosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent obtenerListaPedidosCompleted(Me, New obtenerListaPedidosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GuardaRegistreAceptacioCondicionsALROZA", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GuardaRegistreAceptacioCondicionsALROZA(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIPLocal As String, ByRef CodigoRetorno As Integer, ByVal Aplicacion As String, ByRef MensajeError As String, ByVal Version As String, ByVal sIdioma As String) As Boolean
            ' Nine arguments go out in declaration order. Only CodigoRetorno and MensajeError come
            ' back, at indexes 1 and 2, with the Boolean result at index 0.
            Dim results() As Object = Me.Invoke("GuardaRegistreAceptacioCondicionsALROZA", New Object() {sUsuario, sPwd, sClienteSAP, sIPLocal, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma})
            CodigoRetorno = CType(results(1),Integer)
            MensajeError = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GuardaRegistreAceptacioCondicionsALROZAAsync(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIPLocal As String, ByVal CodigoRetorno As Integer, ByVal Aplicacion As String, ByVal MensajeError As String, ByVal Version As String, ByVal sIdioma As String)
            ' CodigoRetorno and MensajeError are passed by value here. Their returned values
            ' arrive only through GuardaRegistreAceptacioCondicionsALROZACompleted.
            Me.GuardaRegistreAceptacioCondicionsALROZAAsync(sUsuario, sPwd, sClienteSAP, sIPLocal, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GuardaRegistreAceptacioCondicionsALROZAAsync(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal sIPLocal As String, ByVal CodigoRetorno As Integer, ByVal Aplicacion As String, ByVal MensajeError As String, ByVal Version As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.GuardaRegistreAceptacioCondicionsALROZAOperationCompleted Is Nothing) Then
                Me.GuardaRegistreAceptacioCondicionsALROZAOperationCompleted = AddressOf Me.OnGuardaRegistreAceptacioCondicionsALROZAOperationCompleted
            End If
            Me.InvokeAsync("GuardaRegistreAceptacioCondicionsALROZA", New Object() {sUsuario, sPwd, sClienteSAP, sIPLocal, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma}, Me.GuardaRegistreAceptacioCondicionsALROZAOperationCompleted, userState)
        End Sub
        
        Private Sub OnGuardaRegistreAceptacioCondicionsALROZAOperationCompleted(ByVal arg As Object)
            If (Not (Me.GuardaRegistreAceptacioCondicionsALROZACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GuardaRegistreAceptacioCondicionsALROZACompleted(Me, New GuardaRegistreAceptacioCondicionsALROZACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MiraSiHaAceptatCondicions", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MiraSiHaAceptatCondicions(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByRef CodigoRetorno As Integer, ByVal Aplicacion As String, ByRef MensajeError As String, ByVal Version As String, ByVal sIdioma As String) As Boolean
            ' Same layout as GuardaRegistreAceptacioCondicionsALROZA, without sIPLocal. The
            ' indexes 1 and 2 hold CodigoRetorno and MensajeError.
            Dim results() As Object = Me.Invoke("MiraSiHaAceptatCondicions", New Object() {sUsuario, sPwd, sClienteSAP, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma})
            CodigoRetorno = CType(results(1),Integer)
            MensajeError = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub MiraSiHaAceptatCondicionsAsync(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal CodigoRetorno As Integer, ByVal Aplicacion As String, ByVal MensajeError As String, ByVal Version As String, ByVal sIdioma As String)
            ' Forwards with Nothing as userState, as each of the other short asynchronous
            ' overloads does.
            Me.MiraSiHaAceptatCondicionsAsync(sUsuario, sPwd, sClienteSAP, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub MiraSiHaAceptatCondicionsAsync(ByVal sUsuario As String, ByVal sPwd As String, ByVal sClienteSAP As String, ByVal CodigoRetorno As Integer, ByVal Aplicacion As String, ByVal MensajeError As String, ByVal Version As String, ByVal sIdioma As String, ByVal userState As Object)
            If (Me.MiraSiHaAceptatCondicionsOperationCompleted Is Nothing) Then
                Me.MiraSiHaAceptatCondicionsOperationCompleted = AddressOf Me.OnMiraSiHaAceptatCondicionsOperationCompleted
            End If
            ' The eight arguments keep the same order as the blocking call, so the request matches
            ' the one MiraSiHaAceptatCondicions sends.
            Me.InvokeAsync("MiraSiHaAceptatCondicions", New Object() {sUsuario, sPwd, sClienteSAP, CodigoRetorno, Aplicacion, MensajeError, Version, sIdioma}, Me.MiraSiHaAceptatCondicionsOperationCompleted, userState)
        End Sub
        
        Private Sub OnMiraSiHaAceptatCondicionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.MiraSiHaAceptatCondicionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MiraSiHaAceptatCondicionsCompleted(Me, New MiraSiHaAceptatCondicionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base method, which cancels the pending asynchronous call started
            ' with this same userState. That call's completed event then reports Cancelled as
            ' True, if a handler is attached.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats an address as local only when its host is localhost, compared ignoring case, and
        ''' its port is 1024 or above. Example: localhost on port 8080 gives True, localhost with no
        ''' port under http gets port 80 and gives False, and any other host on 8080 gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any parsing, so the constructor and the Url setter can
            ' call this while the base address is still unset.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a string that is not an absolute URI. The
            ' exception propagates to the constructor or Url setter that asked.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Uri.Port supplies the scheme's default port when none is written, so an https
            ' address on localhost without a port yields 443 and fails this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
