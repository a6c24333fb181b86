' Client-side SOAP proxy calls for a remote service that regularises and reads stock, fills and
' fetches report layouts, saves unblock and machine-type data, records step control messages and
' reads or sets the production line's PLC sync server. Every operation follows the same three-part
' pattern: a blocking function that packs its arguments in declaration order into an object array
' and unpacks the reply array, an asynchronous starter that creates its completion callback once
' and reuses it before calling InvokeAsync, and a private handler that turns the raw
' InvokeCompletedEventArgs into an operation-specific event. Per-operation state is one lazily
' assigned callback delegate, alongside the URL, timeout and credential settings inherited from
' SoapHttpClientProtocol. Option Strict Off lets the CType calls convert the Object results
' late-bound.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
    
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Runs when an asynchronous esHoraDeRearrancarTakTime call finishes. The test on the
        ''' event's hidden backing field skips all work when nobody has subscribed, so a call
        ''' completing with no listener does nothing. Otherwise the base-class result is copied into
        ''' the operation's own event args, so handlers receive the Results array, the Error and
        ''' Cancelled flags, and the userState given when the call began.
        ''' </summary>
        Private Sub OnesHoraDeRearrancarTakTimeOperationCompleted(ByVal arg As Object)
            If (Not (Me.esHoraDeRearrancarTakTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent esHoraDeRearrancarTakTimeCompleted(Me, New esHoraDeRearrancarTakTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<summary>
        '''Regularización del stock para las norias manuales
        '''</summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/RegulaStockNoriasManuales", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegulaStockNoriasManuales(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable) As System.Data.DataSet
            ' Invoke finds this method by the name string, reads its SoapDocumentMethod attribute
            ' and sends the arguments as wrapped literal parts in array order. The string must
            ' therefore match the method name exactly, and the array order must match the
            ' parameter list. The call blocks until the reply arrives and throws on a SOAP fault
            ' or transport failure instead of returning.
            Dim results() As Object = Me.Invoke("RegulaStockNoriasManuales", New Object() {CGS, TablaDatos})
            ' results(0) always holds the return value, and a reply that carries no DataSet yields
            ' Nothing here.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the call with no userState, so handlers of the completed event cannot tell apart
        ''' concurrent calls started through this overload.
        ''' </summary>
        Public Overloads Sub RegulaStockNoriasManualesAsync(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable)
            Me.RegulaStockNoriasManualesAsync(CGS, TablaDatos, Nothing)
        End Sub
        
        Public Overloads Sub RegulaStockNoriasManualesAsync(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous call and then
            ' reused, so every later call on this proxy reports through the same handler.
            If (Me.RegulaStockNoriasManualesOperationCompleted Is Nothing) Then
                Me.RegulaStockNoriasManualesOperationCompleted = AddressOf Me.OnRegulaStockNoriasManualesOperationCompleted
            End If
            ' Returns at once while the request runs in the background. When it ends,
            ' OnRegulaStockNoriasManualesOperationCompleted is called through the synchronization
            ' context captured at this point.
            Me.InvokeAsync("RegulaStockNoriasManuales", New Object() {CGS, TablaDatos}, Me.RegulaStockNoriasManualesOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegulaStockNoriasManualesOperationCompleted(ByVal arg As Object)
            ' An error or cancellation is not thrown here. It travels inside the event args, so
            ' subscribers must check Error and Cancelled before reading the result.
            If (Not (Me.RegulaStockNoriasManualesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegulaStockNoriasManualesCompleted(Me, New RegulaStockNoriasManualesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same request shape as RegulaStockNoriasManuales, a CGS string plus a
        ''' DataTable, but goes to its own SOAP action, so any difference in handling lies on the
        ''' server.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/RegulaStockKarlo", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegulaStockKarlo(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable) As System.Data.DataSet
            ' The DataTable is serialized into the request body, so its rows travel as they are
            ' when this line runs; later changes to the table are not sent.
            Dim results() As Object = Me.Invoke("RegulaStockKarlo", New Object() {CGS, TablaDatos})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub RegulaStockKarloAsync(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable)
            Me.RegulaStockKarloAsync(CGS, TablaDatos, Nothing)
        End Sub
        
        Public Overloads Sub RegulaStockKarloAsync(ByVal CGS As String, ByVal TablaDatos As System.Data.DataTable, ByVal userState As Object)
            ' Lazily wires the handler exactly as the other starters do, so the first
            ' RegulaStockKarloAsync call pays the delegate allocation once.
            If (Me.RegulaStockKarloOperationCompleted Is Nothing) Then
                Me.RegulaStockKarloOperationCompleted = AddressOf Me.OnRegulaStockKarloOperationCompleted
            End If
            Me.InvokeAsync("RegulaStockKarlo", New Object() {CGS, TablaDatos}, Me.RegulaStockKarloOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegulaStockKarloOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegulaStockKarloCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegulaStockKarloCompleted(Me, New RegulaStockKarloCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike ObtenerStockKARLO, this variant returns a plain String and has no error output
        ''' argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ObtenerStockKARLO_TEST", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerStockKARLO_TEST(ByVal centro As String, ByVal noria As Integer) As String
            ' noria is boxed as an Integer and sent as an integer part, so its range is limited to
            ' Int32 on this side.
            Dim results() As Object = Me.Invoke("ObtenerStockKARLO_TEST", New Object() {centro, noria})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ObtenerStockKARLO_TESTAsync(ByVal centro As String, ByVal noria As Integer)
            Me.ObtenerStockKARLO_TESTAsync(centro, noria, Nothing)
        End Sub
        
        Public Overloads Sub ObtenerStockKARLO_TESTAsync(ByVal centro As String, ByVal noria As Integer, ByVal userState As Object)
            If (Me.ObtenerStockKARLO_TESTOperationCompleted Is Nothing) Then
                Me.ObtenerStockKARLO_TESTOperationCompleted = AddressOf Me.OnObtenerStockKARLO_TESTOperationCompleted
            End If
            ' No output arguments exist here, so the completed event's Results holds just the
            ' string at index 0.
            Me.InvokeAsync("ObtenerStockKARLO_TEST", New Object() {centro, noria}, Me.ObtenerStockKARLO_TESTOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenerStockKARLO_TESTOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerStockKARLO_TESTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerStockKARLO_TESTCompleted(Me, New ObtenerStockKARLO_TESTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns the stock as a DataTable and reports the server's error text through the ByRef
        ''' mError argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ObtenerStockNoriaManual", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerStockNoriaManual(ByVal centro As String, ByVal noria As Integer, ByRef mError As String) As System.Data.DataTable
            ' mError is sent as an input part and also comes back as an output part. The reply
            ' array puts the return value first and the output values after it, so results(1) is
            ' the updated mError.
            Dim results() As Object = Me.Invoke("ObtenerStockNoriaManual", New Object() {centro, noria, mError})
            ' Assigned before the return, so the caller's variable is overwritten even when the
            ' returned table is Nothing.
            mError = CType(results(1),String)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' The asynchronous form takes mError by value. The text is still sent, but the server's
        ''' returned message is reachable only through the Results carried by the completed event's
        ''' args, never through this argument.
        ''' </summary>
        Public Overloads Sub ObtenerStockNoriaManualAsync(ByVal centro As String, ByVal noria As Integer, ByVal mError As String)
            Me.ObtenerStockNoriaManualAsync(centro, noria, mError, Nothing)
        End Sub
        
        Public Overloads Sub ObtenerStockNoriaManualAsync(ByVal centro As String, ByVal noria As Integer, ByVal mError As String, ByVal userState As Object)
            If (Me.ObtenerStockNoriaManualOperationCompleted Is Nothing) Then
                Me.ObtenerStockNoriaManualOperationCompleted = AddressOf Me.OnObtenerStockNoriaManualOperationCompleted
            End If
            ' The argument array keeps the same three-part order as the blocking call so both
            ' forms send an identical request.
            Me.InvokeAsync("ObtenerStockNoriaManual", New Object() {centro, noria, mError}, Me.ObtenerStockNoriaManualOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenerStockNoriaManualOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerStockNoriaManualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerStockNoriaManualCompleted(Me, New ObtenerStockNoriaManualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same contract as ObtenerStockNoriaManual: a centro and noria in, a DataTable back, and
        ''' error text returned through mError.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ObtenerStockKARLO", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtenerStockKARLO(ByVal centro As String, ByVal noria As Integer, ByRef mError As String) As System.Data.DataTable
            Dim results() As Object = Me.Invoke("ObtenerStockKARLO", New Object() {centro, noria, mError})
            ' The second reply slot is copied into mError even when the call succeeds, so the
            ' caller always sees whatever text the server placed there.
            mError = CType(results(1),String)
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        ''' <summary>
        ''' As with the other ByRef operations, the async starter passes mError by value, and its
        ''' returned value arrives only inside the completed event's Results.
        ''' </summary>
        Public Overloads Sub ObtenerStockKARLOAsync(ByVal centro As String, ByVal noria As Integer, ByVal mError As String)
            Me.ObtenerStockKARLOAsync(centro, noria, mError, Nothing)
        End Sub
        
        Public Overloads Sub ObtenerStockKARLOAsync(ByVal centro As String, ByVal noria As Integer, ByVal mError As String, ByVal userState As Object)
            If (Me.ObtenerStockKARLOOperationCompleted Is Nothing) Then
                Me.ObtenerStockKARLOOperationCompleted = AddressOf Me.OnObtenerStockKARLOOperationCompleted
            End If
            Me.InvokeAsync("ObtenerStockKARLO", New Object() {centro, noria, mError}, Me.ObtenerStockKARLOOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtenerStockKARLOOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtenerStockKARLOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtenerStockKARLOCompleted(Me, New ObtenerStockKARLOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the order, the eye selection, the smoothing flag and the layout text as four parts
        ''' in that order, and receives the filled layout as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaXMLSpooler_RellenarLayaout", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaXMLSpooler_RellenarLayaout(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal sLayOut As String) As String
            Dim results() As Object = Me.Invoke("SpycaXMLSpooler_RellenarLayaout", New Object() {pedido, Ojos, AplicaSuavizadoForma, sLayOut})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaXMLSpooler_RellenarLayaoutAsync(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal sLayOut As String)
            Me.SpycaXMLSpooler_RellenarLayaoutAsync(pedido, Ojos, AplicaSuavizadoForma, sLayOut, Nothing)
        End Sub
        
        Public Overloads Sub SpycaXMLSpooler_RellenarLayaoutAsync(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal sLayOut As String, ByVal userState As Object)
            If (Me.SpycaXMLSpooler_RellenarLayaoutOperationCompleted Is Nothing) Then
                Me.SpycaXMLSpooler_RellenarLayaoutOperationCompleted = AddressOf Me.OnSpycaXMLSpooler_RellenarLayaoutOperationCompleted
            End If
            ' The Boolean is boxed into the array and sent as a boolean part, so the server
            ' receives it typed rather than as text.
            Me.InvokeAsync("SpycaXMLSpooler_RellenarLayaout", New Object() {pedido, Ojos, AplicaSuavizadoForma, sLayOut}, Me.SpycaXMLSpooler_RellenarLayaoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaXMLSpooler_RellenarLayaoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaXMLSpooler_RellenarLayaoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaXMLSpooler_RellenarLayaoutCompleted(Me, New SpycaXMLSpooler_RellenarLayaoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Selects the layout by integer idLayout rather than by passing layout text, and also
        ''' exchanges a clsReportBox through the ByRef ListaClsRB argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaXMLSpooler_GetLayaout", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaXMLSpooler_GetLayaout(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal idLayout As Integer, ByRef ListaClsRB As clsReportBox) As String
            ' ListaClsRB goes out as the fifth part and comes back as results(1), after the return
            ' value.
            Dim results() As Object = Me.Invoke("SpycaXMLSpooler_GetLayaout", New Object() {pedido, Ojos, AplicaSuavizadoForma, idLayout, ListaClsRB})
            ' The deserialized object replaces the caller's reference instead of updating the
            ' instance that was passed in.
            ListaClsRB = CType(results(1),clsReportBox)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The async starter takes ListaClsRB by value, so the returned clsReportBox is available
        ''' only through the completed event's Results.
        ''' </summary>
        Public Overloads Sub SpycaXMLSpooler_GetLayaoutAsync(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal idLayout As Integer, ByVal ListaClsRB As clsReportBox)
            Me.SpycaXMLSpooler_GetLayaoutAsync(pedido, Ojos, AplicaSuavizadoForma, idLayout, ListaClsRB, Nothing)
        End Sub
        
        Public Overloads Sub SpycaXMLSpooler_GetLayaoutAsync(ByVal pedido As String, ByVal Ojos As String, ByVal AplicaSuavizadoForma As Boolean, ByVal idLayout As Integer, ByVal ListaClsRB As clsReportBox, ByVal userState As Object)
            If (Me.SpycaXMLSpooler_GetLayaoutOperationCompleted Is Nothing) Then
                Me.SpycaXMLSpooler_GetLayaoutOperationCompleted = AddressOf Me.OnSpycaXMLSpooler_GetLayaoutOperationCompleted
            End If
            Me.InvokeAsync("SpycaXMLSpooler_GetLayaout", New Object() {pedido, Ojos, AplicaSuavizadoForma, idLayout, ListaClsRB}, Me.SpycaXMLSpooler_GetLayaoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaXMLSpooler_GetLayaoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaXMLSpooler_GetLayaoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaXMLSpooler_GetLayaoutCompleted(Me, New SpycaXMLSpooler_GetLayaoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a user id and a DataTable and reports the outcome as a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaDesbloqueo_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaDesbloqueo_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            Dim results() As Object = Me.Invoke("SpycaDesbloqueo_Save", New Object() {iduser, Datos})
            ' CType turns a Nothing result into False, so an empty reply reads the same as a
            ' refusal.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaDesbloqueo_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaDesbloqueo_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub SpycaDesbloqueo_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaDesbloqueo_SaveOperationCompleted Is Nothing) Then
                Me.SpycaDesbloqueo_SaveOperationCompleted = AddressOf Me.OnSpycaDesbloqueo_SaveOperationCompleted
            End If
            Me.InvokeAsync("SpycaDesbloqueo_Save", New Object() {iduser, Datos}, Me.SpycaDesbloqueo_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaDesbloqueo_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaDesbloqueo_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaDesbloqueo_SaveCompleted(Me, New SpycaDesbloqueo_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mirrors SpycaDesbloqueo_Save in shape, a user id and a DataTable returning a Boolean,
        ''' but posts to its own SOAP action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTiposMaquina_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaTiposMaquina_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            Dim results() As Object = Me.Invoke("SpycaTiposMaquina_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaTiposMaquina_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaTiposMaquina_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub SpycaTiposMaquina_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaTiposMaquina_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTiposMaquina_SaveOperationCompleted = AddressOf Me.OnSpycaTiposMaquina_SaveOperationCompleted
            End If
            ' The completed event for this save raises SpycaTiposMaquina_SaveCompleted, not the
            ' unblock save's event, because each operation owns its own callback field.
            Me.InvokeAsync("SpycaTiposMaquina_Save", New Object() {iduser, Datos}, Me.SpycaTiposMaquina_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaTiposMaquina_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaTiposMaquina_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaTiposMaquina_SaveCompleted(Me, New SpycaTiposMaquina_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The ByRef sql sits between two inputs in the parameter list, yet it still comes back as
        ''' results(1). Output values follow the return value in the reply array regardless of where
        ''' they sit in the parameter list.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaDesbloqueo_Test", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaDesbloqueo_Test(ByVal iduser As String, ByRef sql As String, ByVal Datos As System.Data.DataTable) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("SpycaDesbloqueo_Test", New Object() {iduser, sql, Datos})
            ' The caller's sql string is replaced by the server's returned text before the DataSet
            ' is handed back.
            sql = CType(results(1),String)
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Passing sql by value here means the text the server sends back can only be read from the
        ''' completed event's Results.
        ''' </summary>
        Public Overloads Sub SpycaDesbloqueo_TestAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaDesbloqueo_TestAsync(iduser, sql, Datos, Nothing)
        End Sub
        
        Public Overloads Sub SpycaDesbloqueo_TestAsync(ByVal iduser As String, ByVal sql As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaDesbloqueo_TestOperationCompleted Is Nothing) Then
                Me.SpycaDesbloqueo_TestOperationCompleted = AddressOf Me.OnSpycaDesbloqueo_TestOperationCompleted
            End If
            Me.InvokeAsync("SpycaDesbloqueo_Test", New Object() {iduser, sql, Datos}, Me.SpycaDesbloqueo_TestOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaDesbloqueo_TestOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaDesbloqueo_TestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaDesbloqueo_TestCompleted(Me, New SpycaDesbloqueo_TestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no arguments and returns the configured sync server as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLineaGetServerSyncPLC", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLineaGetServerSyncPLC() As String
            ' New Object(-1) {} is an empty array (upper bound -1), so the request carries only
            ' the wrapper element and no parameters.
            Dim results() As Object = Me.Invoke("SpycaLineaGetServerSyncPLC", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaLineaGetServerSyncPLCAsync()
            Me.SpycaLineaGetServerSyncPLCAsync(Nothing)
        End Sub
        
        Public Overloads Sub SpycaLineaGetServerSyncPLCAsync(ByVal userState As Object)
            If (Me.SpycaLineaGetServerSyncPLCOperationCompleted Is Nothing) Then
                Me.SpycaLineaGetServerSyncPLCOperationCompleted = AddressOf Me.OnSpycaLineaGetServerSyncPLCOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call so both forms send the same
            ' empty request.
            Me.InvokeAsync("SpycaLineaGetServerSyncPLC", New Object(-1) {}, Me.SpycaLineaGetServerSyncPLCOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaLineaGetServerSyncPLCOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaLineaGetServerSyncPLCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaLineaGetServerSyncPLCCompleted(Me, New SpycaLineaGetServerSyncPLCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends seven parts in fixed order: user id, OT, an integer message code and four
        ''' free-form string parameters. It returns a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/Spyca_ControlPaso", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Spyca_ControlPaso(ByVal iduser As String, ByVal OT As String, ByVal codMsg As Integer, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String, ByVal param4 As String) As Boolean
            ' Each paramN is sent as its own string part, so callers that need fewer values still
            ' pass all four; Nothing strings go out as nil or absent elements.
            Dim results() As Object = Me.Invoke("Spyca_ControlPaso", New Object() {iduser, OT, codMsg, param1, param2, param3, param4})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub Spyca_ControlPasoAsync(ByVal iduser As String, ByVal OT As String, ByVal codMsg As Integer, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String, ByVal param4 As String)
            Me.Spyca_ControlPasoAsync(iduser, OT, codMsg, param1, param2, param3, param4, Nothing)
        End Sub
        
        Public Overloads Sub Spyca_ControlPasoAsync(ByVal iduser As String, ByVal OT As String, ByVal codMsg As Integer, ByVal param1 As String, ByVal param2 As String, ByVal param3 As String, ByVal param4 As String, ByVal userState As Object)
            If (Me.Spyca_ControlPasoOperationCompleted Is Nothing) Then
                Me.Spyca_ControlPasoOperationCompleted = AddressOf Me.OnSpyca_ControlPasoOperationCompleted
            End If
            ' The argument array must keep the same seven-part order as the blocking call, or the
            ' server would bind values to the wrong parameters.
            Me.InvokeAsync("Spyca_ControlPaso", New Object() {iduser, OT, codMsg, param1, param2, param3, param4}, Me.Spyca_ControlPasoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpyca_ControlPasoOperationCompleted(ByVal arg As Object)
            If (Not (Me.Spyca_ControlPasoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent Spyca_ControlPasoCompleted(Me, New Spyca_ControlPasoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Counterpart of SpycaLineaGetServerSyncPLC: it records the user id with the new server
        ''' name and reports success as a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLineaSetServerSyncPLC", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLineaSetServerSyncPLC(ByVal iduser As String, ByVal Server As String) As Boolean
            ' A Nothing result converts to False through CType, as with the other Boolean
            ' operations.
            Dim results() As Object = Me.Invoke("SpycaLineaSetServerSyncPLC", New Object() {iduser, Server})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards Nothing as the userState to the overload that accepts one.
        ''' </summary>
        Public Overloads Sub SpycaLineaSetServerSyncPLCAsync(ByVal iduser As String, ByVal Server As String)
            Me.SpycaLineaSetServerSyncPLCAsync(iduser, Server, Nothing)
        End Sub
        
    End Class
    
End Namespace
