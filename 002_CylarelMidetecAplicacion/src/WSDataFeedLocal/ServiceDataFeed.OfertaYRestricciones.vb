' Calls a SOAP web service over HTTP for a set of query operations (those returning a DataSet or a
' Boolean) and update operations (those sending a DataTable), each exposed as a blocking method
' plus an event-based asynchronous pair. Blocking methods pass their arguments by position to
' Invoke and copy the reply back into the ByRef CODIGO_RETORNO and MENSAJE_ERROR arguments; query
' functions also return the first reply element. Asynchronous methods create one callback delegate
' per operation on first use, keep it in a field, and hand it to InvokeAsync. When the reply
' arrives, the matching private On...OperationCompleted handler wraps it in operation-specific
' event arguments and raises the Completed event, which is the only way asynchronous callers
' receive status values.
Option Strict On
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
        Public Overloads Sub ConsultaCorreccionsEsferaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            ' Short overload: passes Nothing as userState, so Completed handlers cannot tell calls
            ' started this way apart by their state object.
            Me.ConsultaCorreccionsEsferaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaCorreccionsEsferaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            ' The completion delegate is built only on the first asynchronous call and then kept
            ' in this field, so later calls reuse the same SendOrPostCallback instead of
            ' allocating one per call.
            If (Me.ConsultaCorreccionsEsferaOperationCompleted Is Nothing) Then
                Me.ConsultaCorreccionsEsferaOperationCompleted = AddressOf Me.OnConsultaCorreccionsEsferaOperationCompleted
            End If
            ' InvokeAsync serializes the array by position, so its order must match the parameter
            ' order the operation expects. CODIGO_RETORNO and MENSAJE_ERROR are sent as request
            ' values, but the caller's variables are never updated here because they arrive ByVal.
            Me.InvokeAsync("ConsultaCorreccionsEsfera", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaCorreccionsEsferaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, whether it succeeded, failed or was cancelled.
        ''' The callback signature only offers Object, so arg has to be cast back to the
        ''' InvokeCompletedEventArgs that InvokeAsync supplies.
        ''' </summary>
        Private Sub OnConsultaCorreccionsEsferaOperationCompleted(ByVal arg As Object)
            ' The event's backing delegate is Nothing when no handler is attached, and in that
            ' case the reply is dropped without building event arguments.
            If (Not (Me.ConsultaCorreccionsEsferaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are passed on unchanged, so a failed call reaches
                ' handlers through Error rather than as a thrown exception. Results keeps the same
                ' element order a blocking call would read.
                RaiseEvent ConsultaCorreccionsEsferaCompleted(Me, New ConsultaCorreccionsEsferaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaCorreccionsEsfera", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaCorreccionsEsfera(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Invoke blocks until the reply arrives. A SOAP fault or transport error is thrown
            ' from here, which skips the two assignments below and leaves the caller's ByRef
            ' variables holding their values from before the call.
            Dim results() As Object = Me.Invoke("ActualizaCorreccionsEsfera", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' For an operation with no return value, the reply array starts with the out values:
            ' index 0 is the status code and index 1 is the message. If that slot holds Nothing,
            ' CType to Integer turns it into 0.
            CODIGO_RETORNO = CType(results(0),Integer)
            ' If the reply holds no message, CType leaves Nothing here rather than an empty
            ' string, so callers must handle both.
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaCorreccionsEsferaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Forwards to the overload below with Nothing as userState.
            Me.ActualizaCorreccionsEsferaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaCorreccionsEsferaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so replies are routed to the handler of
            ' the operation that was started.
            If (Me.ActualizaCorreccionsEsferaOperationCompleted Is Nothing) Then
                Me.ActualizaCorreccionsEsferaOperationCompleted = AddressOf Me.OnActualizaCorreccionsEsferaOperationCompleted
            End If
            ' Unlike the blocking ActualizaCorreccionsEsfera, nothing is written back to the
            ' caller here. The status code and message arrive only through
            ' ActualizaCorreccionsEsferaCompleted.
            Me.InvokeAsync("ActualizaCorreccionsEsfera", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaCorreccionsEsferaOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaCorreccionsEsferaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaCorreccionsEsferaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' InvokeAsync raises the event through the synchronization context captured when
                ' the call started, so a handler attached from a UI thread runs on that thread.
                RaiseEvent ActualizaCorreccionsEsferaCompleted(Me, New ActualizaCorreccionsEsferaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaOferta", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaOferta(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' The name string must match this method's name, because Invoke finds the SOAP
            ' metadata of the operation by that name. ConsultaOfertaAsync relies on the same name,
            ' so renaming the method without the string breaks both calls.
            Dim results() As Object = Me.Invoke("ConsultaOferta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' For a function, the return value takes index 0 and the ByRef values follow. A reply
            ' of {DataSet, 0, message} sets CODIGO_RETORNO to 0 from index 1 and MENSAJE_ERROR
            ' from index 2. Reading the Sub layout (indexes 0 and 1) here would try to cast the
            ' DataSet to Integer and throw.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' This is returned after both ByRef outputs are set. If the reply carries no DataSet,
            ' the caller gets Nothing and must test for it before reading tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaOfertaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            ' Forwards to the overload taking userState, passing Nothing.
            Me.ConsultaOfertaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaOfertaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            ' The same one-time delegate setup applies, here stored in
            ' ConsultaOfertaOperationCompleted.
            If (Me.ConsultaOfertaOperationCompleted Is Nothing) Then
                Me.ConsultaOfertaOperationCompleted = AddressOf Me.OnConsultaOfertaOperationCompleted
            End If
            ' coletillaSQL is sent as a plain string in the request, and this client neither
            ' inspects nor alters it.
            Me.InvokeAsync("ConsultaOferta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaOfertaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaOfertaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaOfertaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ConsultaOfertaCompletedEventArgs is built from the same Results array, so index
                ' 0 there holds the DataSet and indexes 1 and 2 hold the status values.
                RaiseEvent ConsultaOfertaCompleted(Me, New ConsultaOfertaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaOferta", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaOferta(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' The request carries the two status values, the user name and the DataTable, in that
            ' order.
            Dim results() As Object = Me.Invoke("ActualizaOferta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' This uses the same Sub layout as ActualizaCorreccionsEsfera, with status at index 0
            ' and message at index 1. The reply has no DataSet in front, unlike the query
            ' functions.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaOfertaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Delegates to the userState overload with Nothing.
            Me.ActualizaOfertaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaOfertaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            If (Me.ActualizaOfertaOperationCompleted Is Nothing) Then
                Me.ActualizaOfertaOperationCompleted = AddressOf Me.OnActualizaOfertaOperationCompleted
            End If
            ' Only the ActualizaOfertaCompleted event delivers the status code and message back to
            ' the caller.
            Me.InvokeAsync("ActualizaOferta", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaOfertaOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaOfertaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaOfertaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error and Cancelled before reading any result values from
                ' ActualizaOfertaCompletedEventArgs.
                RaiseEvent ActualizaOfertaCompleted(Me, New ActualizaOfertaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaRestricciones", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaRestricciones(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' This has the same request shape as ConsultaOferta (status values, user, producto,
            ' coletillaSQL) and expects the same three-element reply.
            Dim results() As Object = Me.Invoke("ConsultaRestricciones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' The ByRef outputs are read from indexes 1 and 2, because index 0 is reserved for the
            ' returned DataSet.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Returns Nothing if the service sends no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaRestriccionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            ' Forwards with Nothing as userState.
            Me.ConsultaRestriccionesAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaRestriccionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaRestriccionesOperationCompleted Is Nothing) Then
                Me.ConsultaRestriccionesOperationCompleted = AddressOf Me.OnConsultaRestriccionesOperationCompleted
            End If
            ' The argument order here must stay identical to the blocking ConsultaRestricciones,
            ' since both are serialized against the same operation description.
            Me.InvokeAsync("ConsultaRestricciones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaRestriccionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaRestriccionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaRestriccionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when at least one handler is attached to
                ' ConsultaRestriccionesCompleted.
                RaiseEvent ConsultaRestriccionesCompleted(Me, New ConsultaRestriccionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaRestricciones", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaRestricciones(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' The DataTable is sent as the fourth request value after user.
            Dim results() As Object = Me.Invoke("ActualizaRestricciones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' Sub layout: the status code is at index 0 and the message at index 1.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaRestriccionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Delegates with Nothing as userState.
            Me.ActualizaRestriccionesAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaRestriccionesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            If (Me.ActualizaRestriccionesOperationCompleted Is Nothing) Then
                Me.ActualizaRestriccionesOperationCompleted = AddressOf Me.OnActualizaRestriccionesOperationCompleted
            End If
            ' The caller's CODIGO_RETORNO and MENSAJE_ERROR are only sent, never updated, on this
            ' path.
            Me.InvokeAsync("ActualizaRestricciones", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaRestriccionesOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaRestriccionesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaRestriccionesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The reply reaches handlers of ActualizaRestriccionesCompleted with any exception
                ' placed in Error.
                RaiseEvent ActualizaRestriccionesCompleted(Me, New ActualizaRestriccionesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaRestriccionesAltura", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaRestriccionesAltura(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' This uses the same request and reply shape as ConsultaRestricciones, but is sent
            ' under its own operation name.
            Dim results() As Object = Me.Invoke("ConsultaRestriccionesAltura", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' A Nothing at index 1 becomes 0 through CType, so a missing status cannot be told
            ' apart from an explicit 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataSet at index 0 is returned only after both out values are assigned.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaRestriccionesAlturaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            ' Forwards with Nothing as userState.
            Me.ConsultaRestriccionesAlturaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaRestriccionesAlturaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaRestriccionesAlturaOperationCompleted Is Nothing) Then
                Me.ConsultaRestriccionesAlturaOperationCompleted = AddressOf Me.OnConsultaRestriccionesAlturaOperationCompleted
            End If
            ' The delegate field for this operation was set just above on first use, so
            ' InvokeAsync always receives a non-Nothing callback.
            Me.InvokeAsync("ConsultaRestriccionesAltura", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaRestriccionesAlturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaRestriccionesAlturaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaRestriccionesAlturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error and Cancelled are handed unchanged to
                ' ConsultaRestriccionesAlturaCompletedEventArgs.
                RaiseEvent ConsultaRestriccionesAlturaCompleted(Me, New ConsultaRestriccionesAlturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaJerarquia", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaJerarquia(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal modocredito As String) As System.Data.DataSet
            ' Unlike the other queries, this one sends modocredito instead of producto and
            ' coletillaSQL, so the request array has four elements.
            Dim results() As Object = Me.Invoke("ConsultaJerarquia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, modocredito})
            ' The reply layout matches the other query functions: the DataSet at index 0, then the
            ' status code and the message.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Returns Nothing when the reply carries no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaJerarquiaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal modocredito As String)
            ' Forwards with Nothing as userState.
            Me.ConsultaJerarquiaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, modocredito, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaJerarquiaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal modocredito As String, ByVal userState As Object)
            If (Me.ConsultaJerarquiaOperationCompleted Is Nothing) Then
                Me.ConsultaJerarquiaOperationCompleted = AddressOf Me.OnConsultaJerarquiaOperationCompleted
            End If
            ' The four-element array must keep modocredito last to match the blocking
            ' ConsultaJerarquia.
            Me.InvokeAsync("ConsultaJerarquia", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, modocredito}, Me.ConsultaJerarquiaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaJerarquiaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaJerarquiaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the DataSet and status from ConsultaJerarquiaCompletedEventArgs,
                ' which is built from the same reply array.
                RaiseEvent ConsultaJerarquiaCompleted(Me, New ConsultaJerarquiaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/traspasaCredito", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function traspasaCredito(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal idOrigen As Integer, ByVal idDestino As Integer, ByVal cantidad As Double, ByVal modocredito As String) As Boolean
            ' Seven request values are sent in this order: the two status values, user, idOrigen,
            ' idDestino, cantidad and modocredito. Swapping idOrigen and idDestino is not caught
            ' by the compiler because both are Integer.
            Dim results() As Object = Me.Invoke("traspasaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, idOrigen, idDestino, cantidad, modocredito})
            ' The reply layout is {Boolean, Integer, String}. For example, {True, 0, message}
            ' makes the function return True and sets CODIGO_RETORNO to 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' CType unboxes index 0. A Nothing there becomes False, which cannot be told apart
            ' from an explicit False reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub traspasaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal idOrigen As Integer, ByVal idDestino As Integer, ByVal cantidad As Double, ByVal modocredito As String)
            ' Forwards all six operation values with Nothing as userState.
            Me.traspasaCreditoAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, idOrigen, idDestino, cantidad, modocredito, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub traspasaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal idOrigen As Integer, ByVal idDestino As Integer, ByVal cantidad As Double, ByVal modocredito As String, ByVal userState As Object)
            If (Me.traspasaCreditoOperationCompleted Is Nothing) Then
                Me.traspasaCreditoOperationCompleted = AddressOf Me.OntraspasaCreditoOperationCompleted
            End If
            ' The array order must match the blocking traspasaCredito exactly, since the values
            ' are serialized by position.
            Me.InvokeAsync("traspasaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, idOrigen, idDestino, cantidad, modocredito}, Me.traspasaCreditoOperationCompleted, userState)
        End Sub
        
        Private Sub OntraspasaCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.traspasaCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Event arguments are built only when a handler is attached; otherwise the Boolean
                ' result is discarded.
                RaiseEvent traspasaCreditoCompleted(Me, New traspasaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ActualizaRestriccionesAltura", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ActualizaRestriccionesAltura(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' The request carries the two status values, user and the DataTable, in that order.
            Dim results() As Object = Me.Invoke("ActualizaRestriccionesAltura", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' Sub layout: the status code is at index 0 and the message at index 1, with no return
            ' value ahead of them.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaRestriccionesAlturaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Delegates with Nothing as userState.
            Me.ActualizaRestriccionesAlturaAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ActualizaRestriccionesAlturaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            If (Me.ActualizaRestriccionesAlturaOperationCompleted Is Nothing) Then
                Me.ActualizaRestriccionesAlturaOperationCompleted = AddressOf Me.OnActualizaRestriccionesAlturaOperationCompleted
            End If
            ' On this path, status values come back only through
            ' ActualizaRestriccionesAlturaCompleted.
            Me.InvokeAsync("ActualizaRestriccionesAltura", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaRestriccionesAlturaOperationCompleted, userState)
        End Sub
        
        Private Sub OnActualizaRestriccionesAlturaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaRestriccionesAlturaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failure or cancellation is reported through Error and Cancelled instead of
                ' being thrown here.
                RaiseEvent ActualizaRestriccionesAlturaCompleted(Me, New ActualizaRestriccionesAlturaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://datafeed.example/DataFeed/ConsultaProductoParametros", RequestNamespace:="http://datafeed.example/DataFeed/", ResponseNamespace:="http://datafeed.example/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaProductoParametros(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String) As System.Data.DataSet
            ' Sends only user and producto after the status values; there is no coletillaSQL in
            ' this request.
            Dim results() As Object = Me.Invoke("ConsultaProductoParametros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto})
            ' The status code is read from index 1 because the DataSet occupies index 0.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Returns Nothing when the reply holds no DataSet.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaProductoParametrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String)
            ' Forwards with Nothing as userState.
            Me.ConsultaProductoParametrosAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaProductoParametrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal userState As Object)
            If (Me.ConsultaProductoParametrosOperationCompleted Is Nothing) Then
                Me.ConsultaProductoParametrosOperationCompleted = AddressOf Me.OnConsultaProductoParametrosOperationCompleted
            End If
            ' The four-element array mirrors the blocking ConsultaProductoParametros request in
            ' the same order.
            Me.InvokeAsync("ConsultaProductoParametros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto}, Me.ConsultaProductoParametrosOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaProductoParametrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaProductoParametrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ConsultaProductoParametrosCompletedEventArgs receives the same reply array, with
                ' the DataSet at index 0.
                RaiseEvent ConsultaProductoParametrosCompleted(Me, New ConsultaProductoParametrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
    End Class
    
End Namespace
