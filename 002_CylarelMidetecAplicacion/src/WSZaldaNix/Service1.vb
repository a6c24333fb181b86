Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSZaldaNix
    
    ''' <summary>
    ''' Proxy for the Service1Soap binding of the scanner service that frmZaldaNix uses: the image
    ''' upload and the resolution and saturation settings. The address comes from application
    ''' settings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="Service1Soap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service1
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each of the five callback fields starts as Nothing and is set the first time its
        ''' matching Async method runs; later calls reuse the same delegate.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GuardaArchivoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetResolucionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSaturacionNegrosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetSaturacionBlancosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether the caller chose UseDefaultCredentials. The Url setter turns default
        ''' credentials off automatically only while this is False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me.Url, not MyBase.Url, sends the configured address through the
            ' shadowing setter below.
            Me.Url = Global.Cylarel.Midetec.Aplicacion.My.MySettings.Default.Alroza_WSZaldaNix_Service1
            ' A localhost address on port 1024 or above turns default credentials on but leaves
            ' the flag False, so the choice counts as automatic and a later move to a non-local
            ' address can undo it.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other address the flag is True from the start, so later Url changes
                ' never touch UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are dropped only when all three conditions hold: the current
                ' address is local, the caller never set credentials, and the new address is not
                ' local. For example, moving from localhost port 8080 to another host turns them
                ' off, but moving from one local port to another leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This goes through MyBase so the flag stays False; the shadowing setter on
                    ' this class would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment made through this class, even one that repeats the current value, counts
        ''' as an explicit choice from then on.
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
        Public Event GuardaArchivoCompleted As GuardaArchivoCompletedEventHandler
        
        '''<remarks/>
        Public Event GetResolucionCompleted As GetResolucionCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSaturacionNegrosCompleted As GetSaturacionNegrosCompletedEventHandler
        
        '''<remarks/>
        Public Event GetSaturacionBlancosCompleted As GetSaturacionBlancosCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' HelloWorld takes no parameters, so an empty argument array is sent. The reply's
            ' single return value arrives as results(0).
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            ' The delegate is created once and reused by later calls.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends, OnHelloWorldOperationCompleted
            ' receives the outcome together with the same userState.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            ' HelloWorldCompletedEvent is the hidden delegate field VB declares for the
            ' HelloWorldCompleted event. If no handler is attached, the result is discarded.
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                ' The callback argument carries the raw results, any error, the cancel flag and
                ' userState. All four are passed into the typed event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GuardaArchivo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GuardaArchivo(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String) As String
            ' The array order must match the server operation's parameter order: contenido,
            ' Asunto, Cuerpo, Sucursal, idCliente. Swapping entries would send the values under
            ' the wrong element names.
            Dim results() As Object = Me.Invoke("GuardaArchivo", New Object() {contenido, Asunto, Cuerpo, Sucursal, idCliente})
            ' The server's reply comes back as a single string in results(0).
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GuardaArchivoAsync(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String)
            ' This overload passes Nothing as userState, so handlers cannot tell overlapping calls
            ' apart by state.
            Me.GuardaArchivoAsync(contenido, Asunto, Cuerpo, Sucursal, idCliente, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GuardaArchivoAsync(ByVal contenido As String, ByVal Asunto As String, ByVal Cuerpo As String, ByVal Sucursal As String, ByVal idCliente As String, ByVal userState As Object)
            If (Me.GuardaArchivoOperationCompleted Is Nothing) Then
                Me.GuardaArchivoOperationCompleted = AddressOf Me.OnGuardaArchivoOperationCompleted
            End If
            ' The same five values in the same order as the synchronous call, with the lazily
            ' created callback.
            Me.InvokeAsync("GuardaArchivo", New Object() {contenido, Asunto, Cuerpo, Sucursal, idCliente}, Me.GuardaArchivoOperationCompleted, userState)
        End Sub
        
        Private Sub OnGuardaArchivoOperationCompleted(ByVal arg As Object)
            ' Raises GuardaArchivoCompleted only when a handler is attached.
            If (Not (Me.GuardaArchivoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GuardaArchivoCompleted(Me, New GuardaArchivoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetResolucion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetResolucion() As Integer
            ' GetResolucion takes no parameters and returns one integer.
            Dim results() As Object = Me.Invoke("GetResolucion", New Object(-1) {})
            ' If results(0) is Nothing, VB's CType gives 0 rather than throwing.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetResolucionAsync()
            ' Convenience overload with no userState.
            Me.GetResolucionAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetResolucionAsync(ByVal userState As Object)
            If (Me.GetResolucionOperationCompleted Is Nothing) Then
                Me.GetResolucionOperationCompleted = AddressOf Me.OnGetResolucionOperationCompleted
            End If
            ' The result is delivered through GetResolucionCompleted, not returned here.
            Me.InvokeAsync("GetResolucion", New Object(-1) {}, Me.GetResolucionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetResolucionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetResolucionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the integer through GetResolucionCompletedEventArgs.Result.
                RaiseEvent GetResolucionCompleted(Me, New GetResolucionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSaturacionNegros", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSaturacionNegros() As Integer
            ' Same pattern as GetResolucion, under a different SOAP action.
            Dim results() As Object = Me.Invoke("GetSaturacionNegros", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSaturacionNegrosAsync()
            Me.GetSaturacionNegrosAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSaturacionNegrosAsync(ByVal userState As Object)
            If (Me.GetSaturacionNegrosOperationCompleted Is Nothing) Then
                Me.GetSaturacionNegrosOperationCompleted = AddressOf Me.OnGetSaturacionNegrosOperationCompleted
            End If
            ' Runs the call in the background and completes through
            ' OnGetSaturacionNegrosOperationCompleted.
            Me.InvokeAsync("GetSaturacionNegros", New Object(-1) {}, Me.GetSaturacionNegrosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSaturacionNegrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSaturacionNegrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event arguments keep the results array, and Result reads element 0 from it
                ' later.
                RaiseEvent GetSaturacionNegrosCompleted(Me, New GetSaturacionNegrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSaturacionBlancos", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSaturacionBlancos() As Integer
            ' Blocks until the server answers; a SOAP fault or transport failure surfaces here as
            ' an exception.
            Dim results() As Object = Me.Invoke("GetSaturacionBlancos", New Object(-1) {})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSaturacionBlancosAsync()
            Me.GetSaturacionBlancosAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSaturacionBlancosAsync(ByVal userState As Object)
            If (Me.GetSaturacionBlancosOperationCompleted Is Nothing) Then
                Me.GetSaturacionBlancosOperationCompleted = AddressOf Me.OnGetSaturacionBlancosOperationCompleted
            End If
            ' Starts the call and returns immediately; the outcome arrives on
            ' GetSaturacionBlancosCompleted.
            Me.InvokeAsync("GetSaturacionBlancos", New Object(-1) {}, Me.GetSaturacionBlancosOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetSaturacionBlancosOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSaturacionBlancosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments are built only when a handler is attached.
                RaiseEvent GetSaturacionBlancosCompleted(Me, New GetSaturacionBlancosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending asynchronous call started with this same userState object. Its
            ' completion event then reports Cancelled, and reading Result throws.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local development server, which controls the
        ''' automatic default-credentials behaviour above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A missing address is treated as non-local, so no Uri is built from it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' The Uri constructor throws on relative or malformed text, and that exception
            ' propagates to whoever set Url.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both conditions must hold. Localhost on port 8080 is local, localhost on port 80 is
            ' not, and any other host name is not local on any port. The host match ignores letter
            ' case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw reply values; element 0 is the operation's return value.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly creates these arguments, from the completion callback.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so a handler should check Error and
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' The string the server returned, or Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GuardaArchivoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply array passed in from OnGuardaArchivoOperationCompleted.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Reading Result after a failed upload throws instead of returning a value.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetResolucionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetResolucion; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws if the call ended in error or was cancelled.
                Me.RaiseExceptionIfNecessary
                ' Same Nothing-to-0 conversion as the synchronous GetResolucion.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSaturacionNegrosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetSaturacionNegros; element 0 holds the integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A failed or cancelled call makes this getter throw.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSaturacionBlancosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reply array for GetSaturacionBlancos.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' Result is valid only when Error is Nothing and Cancelled is False; otherwise
                ' this line throws.
                Me.RaiseExceptionIfNecessary
                ' Converts element 0 to Integer, giving 0 if it is Nothing.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class
End Namespace
