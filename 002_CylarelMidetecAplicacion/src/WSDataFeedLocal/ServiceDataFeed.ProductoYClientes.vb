' Calls the DataFeed SOAP service's operations from a SoapHttpClientProtocol proxy. Each
' synchronous method sends its arguments to Invoke in declaration order, then copies the reply
' array back into its ByRef parameters and, for functions, returns the DataSet. Most operations
' also have a pair of Async overloads: they start InvokeAsync with a per-operation callback field,
' and a private handler turns the reply into that operation's Completed event. CODIGO_RETORNO and
' MENSAJE_ERROR travel both ways. Their current values go out with the request, and after a
' synchronous call the service's values overwrite them.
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
        ''' Asynchronous form of AlrozaActualizaAnillas. Every argument is ByVal, so the return
        ''' code and error message arrive only through the AlrozaActualizaAnillasCompleted event
        ''' and never in the caller's variables.
        ''' </summary>
        Public Overloads Sub AlrozaActualizaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            ' The callback is built on the first asynchronous call and kept in the field, so later
            ' calls for this operation reuse the same delegate.
            If (Me.AlrozaActualizaAnillasOperationCompleted Is Nothing) Then
                Me.AlrozaActualizaAnillasOperationCompleted = AddressOf Me.OnAlrozaActualizaAnillasOperationCompleted
            End If
            ' The array order must match the parameters of the proxy method named
            ' "AlrozaActualizaAnillas", because Invoke and InvokeAsync find the SOAP metadata by
            ' that name. userState comes back in the event args and is also the key CancelAsync
            ' uses.
            Me.InvokeAsync("AlrozaActualizaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, IPOrigen, conPrisma, dt}, Me.AlrozaActualizaAnillasOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' InvokeAsync calls this handler when the call ends, whether by reply, error or
        ''' cancellation. arg is the InvokeCompletedEventArgs it built.
        ''' </summary>
        Private Sub OnAlrozaActualizaAnillasOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing delegate directly. When no handler is attached, no event
            ' args are built and the reply is dropped.
            If (Not (Me.AlrozaActualizaAnillasCompletedEvent) Is Nothing) Then
                ' The cast only holds because InvokeAsync always passes InvokeCompletedEventArgs
                ' to its callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler must
                ' check Error and Cancelled before reading the results.
                RaiseEvent AlrozaActualizaAnillasCompleted(Me, New AlrozaActualizaAnillasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends ffname along with the current return code, message and result. As a Sub it has no
        ''' return slot, so the reply array holds only the three ByRef values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaDisseny", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub ConsultaDisseny(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal ffname As String, ByRef result As String)
            ' If the service answers with a SOAP fault, Invoke throws here, and none of the ByRef
            ' parameters below are updated.
            Dim results() As Object = Me.Invoke("ConsultaDisseny", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, ffname, result})
            ' ffname is ByVal and gets no reply slot, so positions 0, 1 and 2 map to
            ' CODIGO_RETORNO, MENSAJE_ERROR and result. If the code is missing, CType turns
            ' Nothing into 0.
            CODIGO_RETORNO = CType(results(0), Integer)
            MENSAJE_ERROR = CType(results(1), String)
            ' result is both sent and received, so whatever the caller held in it goes out in the
            ' request before being replaced.
            result = CType(results(2), String)
        End Sub

        ''' <summary>
        ''' Passes Nothing as userState. Completion can then only be told apart by the event itself,
        ''' and this call cannot be targeted by CancelAsync with a state object.
        ''' </summary>
        Public Overloads Sub ConsultaDissenyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal ffname As String, ByVal result As String)
            Me.ConsultaDissenyAsync(CODIGO_RETORNO, MENSAJE_ERROR, ffname, result, Nothing)
        End Sub

        ''' <summary>
        ''' The ByVal result argument is sent as request content. Any value the service returns for
        ''' it reaches the caller only through ConsultaDissenyCompleted.
        ''' </summary>
        Public Overloads Sub ConsultaDissenyAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal ffname As String, ByVal result As String, ByVal userState As Object)
            ' Same lazy creation as for the other operations; the field is shared by every
            ' ConsultaDisseny call on this instance.
            If (Me.ConsultaDissenyOperationCompleted Is Nothing) Then
                Me.ConsultaDissenyOperationCompleted = AddressOf Me.OnConsultaDissenyOperationCompleted
            End If
            ' The element order repeats the synchronous ConsultaDisseny call exactly, so both
            ' paths send the same request.
            Me.InvokeAsync("ConsultaDisseny", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, ffname, result}, Me.ConsultaDissenyOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises ConsultaDissenyCompleted only when a handler is attached. The reply array keeps
        ''' the synchronous layout of code, message, result.
        ''' </summary>
        Private Sub OnConsultaDissenyOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaDissenyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaDissenyCompleted(Me, New ConsultaDissenyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns the DataSet and updates the code and message. producto and coletillaSQL are sent
        ''' as plain string elements; this class does not inspect them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaProducto", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaProducto(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' The current CODIGO_RETORNO and MENSAJE_ERROR values are sent with the request,
            ' because they are ByRef parameters of the operation.
            Dim results() As Object = Me.Invoke("ConsultaProducto", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' For a function the reply array starts with the return value, as in {dataSet, code,
            ' message}. The code is therefore read from index 1 and the message from index 2.
            ' Reading them from 0 and 1, as the Subs do, would cast the DataSet to Integer.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            ' Both ByRef values are set before returning, so the caller has the code and message
            ' even when the DataSet slot is Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Convenience overload with no user state; it forwards to the full overload below.
        ''' </summary>
        Public Overloads Sub ConsultaProductoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            Me.ConsultaProductoAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub

        ''' <summary>
        ''' Starts ConsultaProducto without blocking. The DataSet, code and message come back only
        ''' in ConsultaProductoCompletedEventArgs, since every parameter here is ByVal.
        ''' </summary>
        Public Overloads Sub ConsultaProductoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaProductoOperationCompleted Is Nothing) Then
                Me.ConsultaProductoOperationCompleted = AddressOf Me.OnConsultaProductoOperationCompleted
            End If
            ' The argument order matches the synchronous ConsultaProducto, so the same SOAP body
            ' is produced.
            Me.InvokeAsync("ConsultaProducto", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaProductoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Turns the InvokeAsync result into ConsultaProductoCompleted. The Results array there has
        ''' the DataSet at index 0, as in the synchronous reply.
        ''' </summary>
        Private Sub OnConsultaProductoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaProductoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaProductoCompleted(Me, New ConsultaProductoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a DataTable with the user name and receives only the return code and message back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ActualizaProducto", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub ActualizaProducto(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' The DataTable is serialized into the request as given; nothing here checks whether
            ' it is empty or Nothing.
            Dim results() As Object = Me.Invoke("ActualizaProducto", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' ActualizaProducto is a Sub, so the reply has no return slot and the code sits at
            ' index 0, unlike ConsultaProducto where it sits at index 1.
            CODIGO_RETORNO = CType(results(0), Integer)
            MENSAJE_ERROR = CType(results(1), String)
        End Sub

        ''' <summary>
        ''' Forwards with Nothing as userState; the DataTable reference is handed on as it is.
        ''' </summary>
        Public Overloads Sub ActualizaProductoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            Me.ActualizaProductoAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub

        ''' <summary>
        ''' The caller keeps its own DataTable reference while the request is in flight, and results
        ''' arrive through ActualizaProductoCompleted.
        ''' </summary>
        Public Overloads Sub ActualizaProductoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            If (Me.ActualizaProductoOperationCompleted Is Nothing) Then
                Me.ActualizaProductoOperationCompleted = AddressOf Me.OnActualizaProductoOperationCompleted
            End If
            ' The request array is built in the same order as the synchronous ActualizaProducto.
            Me.InvokeAsync("ActualizaProducto", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaProductoOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' No handler attached means the outcome of the update, including any Error, is never
        ''' reported to the caller.
        ''' </summary>
        Private Sub OnActualizaProductoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaProductoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActualizaProductoCompleted(Me, New ActualizaProductoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The only input besides the return code and message is user; the reply is a DataSet
        ''' followed by code and message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaListaClientes", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaListaClientes(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String) As System.Data.DataSet
            ' Three request elements: the two ByRef values followed by user.
            Dim results() As Object = Me.Invoke("ConsultaListaClientes", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user})
            ' Function layout: index 0 is the DataSet, so the code is at 1 and the message at 2.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Same no-state forwarding as the other Async overloads.
        ''' </summary>
        Public Overloads Sub ConsultaListaClientesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String)
            Me.ConsultaListaClientesAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, Nothing)
        End Sub

        ''' <summary>
        ''' Creates the ConsultaListaClientes callback on first use and starts the call with the
        ''' given userState.
        ''' </summary>
        Public Overloads Sub ConsultaListaClientesAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal userState As Object)
            If (Me.ConsultaListaClientesOperationCompleted Is Nothing) Then
                Me.ConsultaListaClientesOperationCompleted = AddressOf Me.OnConsultaListaClientesOperationCompleted
            End If
            Me.InvokeAsync("ConsultaListaClientes", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user}, Me.ConsultaListaClientesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises ConsultaListaClientesCompleted only when a subscriber exists.
        ''' </summary>
        Private Sub OnConsultaListaClientesOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaClientesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaListaClientesCompleted(Me, New ConsultaListaClientesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as ConsultaListaClientes: user in; DataSet, code and message out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaListaErrores", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaListaErrores(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String) As System.Data.DataSet
            ' A SOAP fault or transport failure throws from Invoke, so a caller that only checks
            ' CODIGO_RETORNO will not see those failures.
            Dim results() As Object = Me.Invoke("ConsultaListaErrores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user})
            ' The DataSet occupies index 0, which shifts the code to index 1 and the message to
            ' index 2.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards to the full overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ConsultaListaErroresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String)
            Me.ConsultaListaErroresAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, Nothing)
        End Sub

        ''' <summary>
        ''' Uses its own callback field, so concurrent ConsultaListaErrores and
        ''' ConsultaListaClientes calls report through separate events.
        ''' </summary>
        Public Overloads Sub ConsultaListaErroresAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal userState As Object)
            If (Me.ConsultaListaErroresOperationCompleted Is Nothing) Then
                Me.ConsultaListaErroresOperationCompleted = AddressOf Me.OnConsultaListaErroresOperationCompleted
            End If
            Me.InvokeAsync("ConsultaListaErrores", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user}, Me.ConsultaListaErroresOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Copies Error and Cancelled from InvokeCompletedEventArgs so handlers can tell failure
        ''' from a normal reply.
        ''' </summary>
        Private Sub OnConsultaListaErroresOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaListaErroresCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaListaErroresCompleted(Me, New ConsultaListaErroresCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Adds coletillaSQL to the request; it is forwarded unchanged as a string element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaBonusCliente", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaBonusCliente(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' The request order is code, message, user, coletillaSQL, matching the parameter list.
            Dim results() As Object = Me.Invoke("ConsultaBonusCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, coletillaSQL})
            ' Index 1 holds the code, because index 0 holds the returned DataSet.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState to the overload that does the work.
        ''' </summary>
        Public Overloads Sub ConsultaBonusClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal coletillaSQL As String)
            Me.ConsultaBonusClienteAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, coletillaSQL, Nothing)
        End Sub

        ''' <summary>
        ''' Asynchronous form; the DataSet and code reach the caller only via
        ''' ConsultaBonusClienteCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ConsultaBonusClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaBonusClienteOperationCompleted Is Nothing) Then
                Me.ConsultaBonusClienteOperationCompleted = AddressOf Me.OnConsultaBonusClienteOperationCompleted
            End If
            Me.InvokeAsync("ConsultaBonusCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, coletillaSQL}, Me.ConsultaBonusClienteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for ConsultaBonusCliente, following the same null check and event
        ''' raise as the others.
        ''' </summary>
        Private Sub OnConsultaBonusClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaBonusClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaBonusClienteCompleted(Me, New ConsultaBonusClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes user, producto and coletillaSQL, with the same request and reply layout as
        ''' ConsultaProducto.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaOMACliente", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaOMACliente(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' Five request elements, in the order of the method's parameters.
            Dim results() As Object = Me.Invoke("ConsultaOMACliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' Reply layout {DataSet, code, message}: index 1 is the code and index 2 the message.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Convenience overload without user state.
        ''' </summary>
        Public Overloads Sub ConsultaOMAClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            Me.ConsultaOMAClienteAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub

        ''' <summary>
        ''' Registers the ConsultaOMACliente callback once and starts the call.
        ''' </summary>
        Public Overloads Sub ConsultaOMAClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaOMAClienteOperationCompleted Is Nothing) Then
                Me.ConsultaOMAClienteOperationCompleted = AddressOf Me.OnConsultaOMAClienteOperationCompleted
            End If
            Me.InvokeAsync("ConsultaOMACliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaOMAClienteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The event is raised only if a handler is attached; otherwise the DataSet is discarded.
        ''' </summary>
        Private Sub OnConsultaOMAClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaOMAClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaOMAClienteCompleted(Me, New ConsultaOMAClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same parameters and reply layout as ConsultaProducto and ConsultaOMACliente, addressed
        ''' to the ConsultaPeticionesCliente operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaPeticionesCliente", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaPeticionesCliente(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' The operation name string must match this method's name for Invoke to find the SOAP
            ' action and namespaces above.
            Dim results() As Object = Me.Invoke("ConsultaPeticionesCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ConsultaPeticionesClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            Me.ConsultaPeticionesClienteAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the asynchronous request; results come back through
        ''' ConsultaPeticionesClienteCompleted.
        ''' </summary>
        Public Overloads Sub ConsultaPeticionesClienteAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaPeticionesClienteOperationCompleted Is Nothing) Then
                Me.ConsultaPeticionesClienteOperationCompleted = AddressOf Me.OnConsultaPeticionesClienteOperationCompleted
            End If
            Me.InvokeAsync("ConsultaPeticionesCliente", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaPeticionesClienteOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Builds ConsultaPeticionesClienteCompletedEventArgs from the raw InvokeCompletedEventArgs
        ''' fields.
        ''' </summary>
        Private Sub OnConsultaPeticionesClienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaPeticionesClienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaPeticionesClienteCompleted(Me, New ConsultaPeticionesClienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Reads a DataSet filtered by user, producto and coletillaSQL, with the same layout as the
        ''' other Consulta functions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaCorreccionsAdicio", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaCorreccionsAdicio(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' A fault throws here and leaves the caller's CODIGO_RETORNO and MENSAJE_ERROR as they
            ' were.
            Dim results() As Object = Me.Invoke("ConsultaCorreccionsAdicio", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' The code is taken from index 1, after the DataSet at index 0.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            Return CType(results(0), System.Data.DataSet)
        End Function

        ''' <summary>
        ''' Forwards with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ConsultaCorreccionsAdicioAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String)
            Me.ConsultaCorreccionsAdicioAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL, Nothing)
        End Sub

        ''' <summary>
        ''' Uses the ConsultaCorreccionsAdicio callback field, created lazily like the others.
        ''' </summary>
        Public Overloads Sub ConsultaCorreccionsAdicioAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String, ByVal userState As Object)
            If (Me.ConsultaCorreccionsAdicioOperationCompleted Is Nothing) Then
                Me.ConsultaCorreccionsAdicioOperationCompleted = AddressOf Me.OnConsultaCorreccionsAdicioOperationCompleted
            End If
            Me.InvokeAsync("ConsultaCorreccionsAdicio", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL}, Me.ConsultaCorreccionsAdicioOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Reports completion of ConsultaCorreccionsAdicio only to attached handlers.
        ''' </summary>
        Private Sub OnConsultaCorreccionsAdicioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultaCorreccionsAdicioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaCorreccionsAdicioCompleted(Me, New ConsultaCorreccionsAdicioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a DataTable and receives only the code and message, with the same layout as
        ''' ActualizaProducto.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ActualizaCorreccionsAdicio", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub ActualizaCorreccionsAdicio(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            ' Four request elements: code, message, user and the DataTable.
            Dim results() As Object = Me.Invoke("ActualizaCorreccionsAdicio", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt})
            ' As a Sub there is no return slot, so the code is at index 0 and the message at index
            ' 1.
            CODIGO_RETORNO = CType(results(0), Integer)
            MENSAJE_ERROR = CType(results(1), String)
        End Sub

        ''' <summary>
        ''' Forwards to the full overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub ActualizaCorreccionsAdicioAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable)
            Me.ActualizaCorreccionsAdicioAsync(CODIGO_RETORNO, MENSAJE_ERROR, user, dt, Nothing)
        End Sub

        ''' <summary>
        ''' Starts the update asynchronously; its code and message come only through
        ''' ActualizaCorreccionsAdicioCompleted.
        ''' </summary>
        Public Overloads Sub ActualizaCorreccionsAdicioAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal user As String, ByVal dt As System.Data.DataTable, ByVal userState As Object)
            If (Me.ActualizaCorreccionsAdicioOperationCompleted Is Nothing) Then
                Me.ActualizaCorreccionsAdicioOperationCompleted = AddressOf Me.OnActualizaCorreccionsAdicioOperationCompleted
            End If
            Me.InvokeAsync("ActualizaCorreccionsAdicio", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, dt}, Me.ActualizaCorreccionsAdicioOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' When Error is set in the event args, the handler should not rely on the results.
        ''' </summary>
        Private Sub OnActualizaCorreccionsAdicioOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActualizaCorreccionsAdicioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActualizaCorreccionsAdicioCompleted(Me, New ActualizaCorreccionsAdicioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Reads a DataSet for user, producto and coletillaSQL, with the same function layout as
        ''' ConsultaCorreccionsAdicio.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/ConsultaCorreccionsEsfera", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ConsultaCorreccionsEsfera(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal user As String, ByVal producto As String, ByVal coletillaSQL As String) As System.Data.DataSet
            ' The current code and message go out with the request, followed by user, producto and
            ' coletillaSQL.
            Dim results() As Object = Me.Invoke("ConsultaCorreccionsEsfera", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, user, producto, coletillaSQL})
            ' The returned DataSet is at index 0, so the code and message are read from indexes 1
            ' and 2.
            CODIGO_RETORNO = CType(results(1), Integer)
            MENSAJE_ERROR = CType(results(2), String)
            ' CType of a Nothing slot yields Nothing, so a reply without a DataSet returns Nothing
            ' rather than throwing.
            Return CType(results(0), System.Data.DataSet)
        End Function

    End Class

End Namespace
