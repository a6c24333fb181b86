' Client-side proxy methods that call a group of remote SOAP operations, each of which takes a
' user name and an origin address and sends back a numeric return code and an error message along
' with its result. Each operation has a blocking method that calls Invoke and copies the reply
' values back into ByRef arguments. Each also has a pair of Async overloads that start the call
' through InvokeAsync. When an async call finishes, a private completion handler wraps the raw
' reply in a typed event-args object and raises the matching Completed event. The completion
' delegates are cached per instance, so each operation creates its callback only once.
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
        ''' Completion callback for the area-of-sale query, run by the base class when that async
        ''' call ends; it never looks inside the reply, only hands it on.
        ''' </summary>
        Private Sub OnAlrozaConsultaAreaVentaOperationCompleted(ByVal arg As Object)
            ' The CompletedEvent field is the hidden backing field of the event, so this test
            ' skips all the work when no handler is attached and avoids raising an event with no
            ' subscribers.
            If (Not (Me.AlrozaConsultaAreaVentaCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs boxed as Object, which
                ' carries the reply array, any exception, the cancel flag and the caller's state
                ' token.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on unchanged, so the typed event args must read
                ' it with the same index layout that the blocking method uses.
                RaiseEvent AlrozaConsultaAreaVentaCompleted(Me, New AlrozaConsultaAreaVentaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal wrapped binding: the parameters travel as child elements of one wrapper
        ''' element in the given namespace, and the string passed to Invoke must match this method's
        ''' name because the base class finds the SOAP metadata by that name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaOfertaAlroza", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub AlrozaConsultaOfertaAlroza(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef resultSerialized As String, ByVal fecha_oft As String)
            ' The ByRef code and message, and resultSerialized, are sent in the request with their
            ' current values as well as being read back from the reply, so a caller should set
            ' them to a defined value first.
            Dim results() As Object = Me.Invoke("AlrozaConsultaOfertaAlroza", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, fecha_oft})
            ' Because this is a Sub with no return value, the reply array holds only the out
            ' values: index 0 is the code, 1 the message and 2 the serialized result, one place
            ' lower than in the Function operations below.
            CODIGO_RETORNO = CType(results(0),Integer)
            MENSAJE_ERROR = CType(results(1),String)
            ' resultSerialized is the only payload this operation brings back; whatever the caller
            ' passed in is overwritten.
            resultSerialized = CType(results(2),String)
        End Sub
        
        ''' <summary>
        ''' Convenience overload that starts the call with no user state, so the caller cannot tell
        ''' apart several of these calls that run at once.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOfertaAlrozaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal fecha_oft As String)
            Me.AlrozaConsultaOfertaAlrozaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, fecha_oft, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ByRef parameters of the blocking method become ByVal here: their values are only
        ''' sent, and the reply values reach the caller only through the Completed event args.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOfertaAlrozaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal fecha_oft As String, ByVal userState As Object)
            ' The delegate is created lazily on first use and kept in an instance field, so later
            ' calls reuse the same callback instead of allocating a new one.
            If (Me.AlrozaConsultaOfertaAlrozaOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaOfertaAlrozaOperationCompleted = AddressOf Me.OnAlrozaConsultaOfertaAlrozaOperationCompleted
            End If
            ' Returns right away; the base class later calls the cached delegate with the reply,
            ' and userState comes back unchanged in the event args so the caller can match the
            ' reply to its request.
            Me.InvokeAsync("AlrozaConsultaOfertaAlroza", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, fecha_oft}, Me.AlrozaConsultaOfertaAlrozaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the offer query; it only forwards the reply to subscribers of
        ''' AlrozaConsultaOfertaAlrozaCompleted.
        ''' </summary>
        Private Sub OnAlrozaConsultaOfertaAlrozaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaOfertaAlrozaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaOfertaAlrozaCompleted(Me, New AlrozaConsultaOfertaAlrozaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the offer query, this operation has a real return value as well as the serialized
        ''' out value, so the reply carries four values.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaConfig", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaConfig(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByRef resultSerialized As String) As String
            ' All five arguments go out in declaration order, and the reply order is decided by
            ' the response message, not by this array.
            Dim results() As Object = Me.Invoke("AlrozaConsultaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized})
            ' For a Function the return value takes index 0, which shifts every out value up by
            ' one: code at 1, message at 2, serialized result at 3.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            resultSerialized = CType(results(3),String)
            ' The String return value and resultSerialized are two separate reply values, and this
            ' method does not combine them.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the full overload with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String)
            Me.AlrozaConsultaConfigAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate caching and fire-and-return pattern as the offer query, with the five
        ''' values of this operation.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaConfigAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal resultSerialized As String, ByVal userState As Object)
            If (Me.AlrozaConsultaConfigOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaConfigOperationCompleted = AddressOf Me.OnAlrozaConsultaConfigOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaConfig", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, resultSerialized}, Me.AlrozaConsultaConfigOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlrozaConsultaConfigCompleted only when a handler is attached; the event args
        ''' keep the four-value reply layout of the blocking method.
        ''' </summary>
        Private Sub OnAlrozaConsultaConfigOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaConfigCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaConfigCompleted(Me, New AlrozaConsultaConfigCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Save operation: sOMA is sent as input only, and the Boolean return value reports the
        ''' outcome along with the code and message.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaGuardaOMAPersonalizada", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaGuardaOMAPersonalizada(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal sOMA As String) As Boolean
            ' sOMA is sent as a plain string, and this method does not check or change it before
            ' the call.
            Dim results() As Object = Me.Invoke("AlrozaGuardaOMAPersonalizada", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, sOMA})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' CType to Boolean on the boxed reply value; if the reply lacks that element, Option
            ' Strict Off lets the conversion fail at run time rather than at compile time.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub AlrozaGuardaOMAPersonalizadaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal sOMA As String)
            Me.AlrozaGuardaOMAPersonalizadaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, sOMA, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the save call without waiting, so the caller learns whether it succeeded only
        ''' from the Completed event.
        ''' </summary>
        Public Overloads Sub AlrozaGuardaOMAPersonalizadaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal sOMA As String, ByVal userState As Object)
            If (Me.AlrozaGuardaOMAPersonalizadaOperationCompleted Is Nothing) Then
                Me.AlrozaGuardaOMAPersonalizadaOperationCompleted = AddressOf Me.OnAlrozaGuardaOMAPersonalizadaOperationCompleted
            End If
            Me.InvokeAsync("AlrozaGuardaOMAPersonalizada", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, sOMA}, Me.AlrozaGuardaOMAPersonalizadaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the finished save reply to subscribers of
        ''' AlrozaGuardaOMAPersonalizadaCompleted.
        ''' </summary>
        Private Sub OnAlrozaGuardaOMAPersonalizadaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaGuardaOMAPersonalizadaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaGuardaOMAPersonalizadaCompleted(Me, New AlrozaGuardaOMAPersonalizadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Product list query that takes no filter beyond user and origin address and returns the
        ''' data as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaListaProductos", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaListaProductos(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String) As System.Data.DataSet
            ' Only the user, the origin address and the two status values are sent, giving a
            ' four-value request.
            Dim results() As Object = Me.Invoke("AlrozaConsultaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' The DataSet is built by the XML serializer from the reply, and the cast only retypes
            ' the boxed object.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String)
            Me.AlrozaConsultaListaProductosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, Nothing)
        End Sub
        
        ''' <summary>
        ''' The four request values are sent in the same order as in the blocking method.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaListaProductosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal userState As Object)
            If (Me.AlrozaConsultaListaProductosOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaListaProductosOperationCompleted = AddressOf Me.OnAlrozaConsultaListaProductosOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaListaProductos", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen}, Me.AlrozaConsultaListaProductosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the finished product list reply in its typed event args.
        ''' </summary>
        Private Sub OnAlrozaConsultaListaProductosOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaListaProductosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaListaProductosCompleted(Me, New AlrozaConsultaListaProductosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' conHistorico is sent as a Boolean element, and the service decides from it what the
        ''' returned DataSet holds.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaCredito", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaCredito(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conHistorico As Boolean) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("AlrozaConsultaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conHistorico})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Index 0 holds the DataSet because this is a Function, and indexes 1 and 2 hold the
            ' code and message.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conHistorico As Boolean)
            Me.AlrozaConsultaCreditoAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conHistorico, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the completion delegate on first use and then starts the credit query without
        ''' waiting.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaCreditoAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conHistorico As Boolean, ByVal userState As Object)
            If (Me.AlrozaConsultaCreditoOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaCreditoOperationCompleted = AddressOf Me.OnAlrozaConsultaCreditoOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaCredito", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conHistorico}, Me.AlrozaConsultaCreditoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlrozaConsultaCreditoCompleted with the raw reply when any handler is attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaCreditoCompleted(Me, New AlrozaConsultaCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks up one record by the Integer id_oma, and a caller that needs several ids must make
        ''' one call per id.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaOMA", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaOMA(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_oma As Integer) As System.Data.DataSet
            ' id_oma is boxed into the Object array and sent as an integer element.
            Dim results() As Object = Me.Invoke("AlrozaConsultaOMA", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_oma})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOMAAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_oma As Integer)
            Me.AlrozaConsultaOMAAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_oma, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate and InvokeAsync pattern, with id_oma as the fifth request value.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOMAAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_oma As Integer, ByVal userState As Object)
            If (Me.AlrozaConsultaOMAOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaOMAOperationCompleted = AddressOf Me.OnAlrozaConsultaOMAOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaOMA", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_oma}, Me.AlrozaConsultaOMAOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the finished single-record reply to subscribers of AlrozaConsultaOMACompleted.
        ''' </summary>
        Private Sub OnAlrozaConsultaOMAOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaOMACompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaOMACompleted(Me, New AlrozaConsultaOMACompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The dates, job and product id are all passed as strings, so their format is whatever the
        ''' service expects, and this method neither parses nor checks them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaOMAFecha", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaOMAFecha(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String) As System.Data.DataSet
            ' Eight request values are sent in declaration order: the two status values, user,
            ' origin address, the two dates, job and product id.
            Dim results() As Object = Me.Invoke("AlrozaConsultaOMAFecha", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' As in the other Function operations, the DataSet is at index 0 and the status values
            ' follow it.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOMAFechaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String)
            Me.AlrozaConsultaOMAFechaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the date-range query without waiting, with all eight values taken as ByVal.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaOMAFechaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String, ByVal userState As Object)
            If (Me.AlrozaConsultaOMAFechaOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaOMAFechaOperationCompleted = AddressOf Me.OnAlrozaConsultaOMAFechaOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaOMAFecha", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto}, Me.AlrozaConsultaOMAFechaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlrozaConsultaOMAFechaCompleted with the raw reply when a handler is attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaOMAFechaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaOMAFechaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaOMAFechaCompleted(Me, New AlrozaConsultaOMAFechaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaPeticionFecha", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaPeticionFecha(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String) As System.Data.DataSet
            ' The parameter list and layout are the same as AlrozaConsultaOMAFecha; only the
            ' operation name and action URI differ. Mixing up the two names would still compile
            ' and serialize, and would silently query the other operation.
            Dim results() As Object = Me.Invoke("AlrozaConsultaPeticionFecha", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto})
            ' The reply layout matches the other Function operations: DataSet at 0, code at 1,
            ' message at 2.
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Forwards with no user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaPeticionFechaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String)
            Me.AlrozaConsultaPeticionFechaAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto, Nothing)
        End Sub
        
        ''' <summary>
        ''' The operation name passed here must match the blocking method's, because the delegate is
        ''' cached separately for each operation.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaPeticionFechaAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal fechadesde As String, ByVal fechahasta As String, ByVal job As String, ByVal id_producto As String, ByVal userState As Object)
            If (Me.AlrozaConsultaPeticionFechaOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaPeticionFechaOperationCompleted = AddressOf Me.OnAlrozaConsultaPeticionFechaOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaPeticionFecha", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, fechadesde, fechahasta, job, id_producto}, Me.AlrozaConsultaPeticionFechaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the finished request-by-date reply to subscribers of
        ''' AlrozaConsultaPeticionFechaCompleted.
        ''' </summary>
        Private Sub OnAlrozaConsultaPeticionFechaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaPeticionFechaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaPeticionFechaCompleted(Me, New AlrozaConsultaPeticionFechaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the rows tied to one product id, given as a string, as a single DataTable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaMacros", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaMacros(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String) As System.Data.DataTable
            ' Only one filter value, id_producto, is sent after the user and origin address.
            Dim results() As Object = Me.Invoke("AlrozaConsultaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' This operation and AlrozaConsultaAnillas return a DataTable rather than a DataSet.
            ' If the reply deserializes as a different type, the cast throws InvalidCastException.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String)
            Me.AlrozaConsultaMacrosAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the completion delegate and starts the call without waiting for the DataTable.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaMacrosAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal id_producto As String, ByVal userState As Object)
            If (Me.AlrozaConsultaMacrosOperationCompleted Is Nothing) Then
                Me.AlrozaConsultaMacrosOperationCompleted = AddressOf Me.OnAlrozaConsultaMacrosOperationCompleted
            End If
            Me.InvokeAsync("AlrozaConsultaMacros", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, id_producto}, Me.AlrozaConsultaMacrosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlrozaConsultaMacrosCompleted when any handler is attached.
        ''' </summary>
        Private Sub OnAlrozaConsultaMacrosOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlrozaConsultaMacrosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlrozaConsultaMacrosCompleted(Me, New AlrozaConsultaMacrosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a DataTable, like AlrozaConsultaMacros, and takes a single Boolean filter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://cylarel.es/DataFeed/AlrozaConsultaAnillas", RequestNamespace:="http://cylarel.es/DataFeed/", ResponseNamespace:="http://cylarel.es/DataFeed/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlrozaConsultaAnillas(ByRef CODIGO_RETORNO As Integer, ByRef MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean) As System.Data.DataTable
            ' conPrisma is sent as a Boolean element alongside the user and origin address, as
            ' conHistorico is in AlrozaConsultaCredito.
            Dim results() As Object = Me.Invoke("AlrozaConsultaAnillas", New Object() {CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conPrisma})
            CODIGO_RETORNO = CType(results(1),Integer)
            MENSAJE_ERROR = CType(results(2),String)
            ' Index 0 holds the DataTable because this is a Function, and the code and message sit
            ' at 1 and 2.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload that also takes a user state, passing Nothing, so the reply is
        ''' told apart from others only by event order.
        ''' </summary>
        Public Overloads Sub AlrozaConsultaAnillasAsync(ByVal CODIGO_RETORNO As Integer, ByVal MENSAJE_ERROR As String, ByVal userAlroza As String, ByVal IPOrigen As String, ByVal conPrisma As Boolean)
            Me.AlrozaConsultaAnillasAsync(CODIGO_RETORNO, MENSAJE_ERROR, userAlroza, IPOrigen, conPrisma, Nothing)
        End Sub
        
    End Class
    
End Namespace
