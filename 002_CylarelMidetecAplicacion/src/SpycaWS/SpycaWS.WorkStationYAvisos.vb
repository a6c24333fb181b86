' Sends SOAP requests to a remote web service and returns each typed reply, for operations such as
' SpycaLinea_Desbloquear, SpycaWorkStation_Save, SpycaModificaAviso and
' SpycaCompensaTrazerGetListaTrazer. Most operations come in three forms that share one
' method-name string and one argument order: a blocking function that calls Invoke and casts
' results(0), an Async sub that forwards Nothing as userState, and an Async sub that calls
' InvokeAsync. On the async path each operation lazily caches a callback delegate in its own
' field. The base class calls that callback with InvokeCompletedEventArgs, which is copied into
' operation-specific args and raised as the matching Completed event. Attach a handler to that
' event before starting the call, because otherwise the reply, including any error, is dropped.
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
        
        '''<remarks/>
        Public Overloads Sub SpycaLineaSetServerSyncPLCAsync(ByVal iduser As String, ByVal Server As String, ByVal userState As Object)
            ' The callback delegate is created on the first async call and cached in this field,
            ' so every later call on the same proxy instance reuses it instead of allocating a new
            ' one. The base class runs it on the synchronization context captured when InvokeAsync
            ' was called, so in a UI application the Completed event arrives on the UI thread.
            If (Me.SpycaLineaSetServerSyncPLCOperationCompleted Is Nothing) Then
                Me.SpycaLineaSetServerSyncPLCOperationCompleted = AddressOf Me.OnSpycaLineaSetServerSyncPLCOperationCompleted
            End If
            ' Arguments must follow the web method's parameter order. With the wrapped parameter
            ' style, each array position becomes the request element of that parameter, so
            ' swapping iduser and Server would send each value under the other's name. The name
            ' string is matched against the SOAP-attributed method of that name in this class, so
            ' it must match exactly. userState is passed through untouched to the Completed event
            ' args and is the key that CancelAsync uses to identify this call.
            Me.InvokeAsync("SpycaLineaSetServerSyncPLC", New Object() {iduser, Server}, Me.SpycaLineaSetServerSyncPLCOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the base class once the request ends, whether it succeeded, failed or was
        ''' cancelled. arg carries the InvokeCompletedEventArgs for that outcome.
        ''' </summary>
        Private Sub OnSpycaLineaSetServerSyncPLCOperationCompleted(ByVal arg As Object)
            ' Reading the event's backing delegate skips building event args when no handler is
            ' attached. RaiseEvent alone would also do nothing in that case, so the check only
            ' saves an allocation. A reply with no listener is discarded, together with any server
            ' fault it carried.
            If (Not (Me.SpycaLineaSetServerSyncPLCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied one by one into the
                ' operation-specific args. When Error is set or Cancelled is true, Results may be
                ' Nothing, so handlers should check those two before reading the reply.
                RaiseEvent SpycaLineaSetServerSyncPLCCompleted(Me, New SpycaLineaSetServerSyncPLCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLinea_Desbloquear", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLinea_Desbloquear(ByVal iduser As String, ByVal Linea As Integer) As Boolean
            ' Invoke blocks the calling thread until the whole reply has been read. A server fault
            ' surfaces as a SoapException and a transport failure as a WebException; neither comes
            ' back as False. A False result therefore means the server itself answered False.
            Dim results() As Object = Me.Invoke("SpycaLinea_Desbloquear", New Object() {iduser, Linea})
            ' results holds the return value at index 0, followed by any out parameters, and this
            ' operation has none. Under Option Strict Off, CType turns a Nothing in results(0)
            ' into False. Example: Linea 4 answered with true gives results = {True}, and the
            ' function returns True.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaLinea_DesbloquearAsync(ByVal iduser As String, ByVal Linea As Integer)
            ' Passing Nothing as userState means handlers see UserState as Nothing. Several
            ' concurrent calls of this operation then cannot be told apart inside the Completed
            ' handler.
            Me.SpycaLinea_DesbloquearAsync(iduser, Linea, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaLinea_DesbloquearAsync(ByVal iduser As String, ByVal Linea As Integer, ByVal userState As Object)
            ' Same lazy creation and reuse of the callback as every other async operation here.
            ' Both overloads end up in this one field and one Completed event.
            If (Me.SpycaLinea_DesbloquearOperationCompleted Is Nothing) Then
                Me.SpycaLinea_DesbloquearOperationCompleted = AddressOf Me.OnSpycaLinea_DesbloquearOperationCompleted
            End If
            ' Linea is boxed as an Integer into the argument array. The order {iduser, Linea}
            ' mirrors the blocking function, so both paths send the same request body.
            Me.InvokeAsync("SpycaLinea_Desbloquear", New Object() {iduser, Linea}, Me.SpycaLinea_DesbloquearOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaLinea_DesbloquearOperationCompleted(ByVal arg As Object)
            ' Same no-listener shortcut: without a subscriber the unlock result and any error are
            ' never seen.
            If (Not (Me.SpycaLinea_DesbloquearCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaLinea_DesbloquearCompleted(Me, New SpycaLinea_DesbloquearCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_Activar", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_Activar(ByVal iduser As String, ByVal PLC As Integer, ByVal WorkStation As String, ByVal Activar As Boolean) As Boolean
            ' Four values go out in parameter order, and Activar is sent as a boolean element.
            ' Example: SpycaWorkStation_Activar(user, 2, "WS01", False) sends {user, 2, "WS01",
            ' False} and returns whatever boolean the server places in results(0).
            Dim results() As Object = Me.Invoke("SpycaWorkStation_Activar", New Object() {iduser, PLC, WorkStation, Activar})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_ActivarAsync(ByVal iduser As String, ByVal PLC As Integer, ByVal WorkStation As String, ByVal Activar As Boolean)
            ' Forwards to the userState overload with Nothing, so both overloads share one
            ' callback field and one Completed event.
            Me.SpycaWorkStation_ActivarAsync(iduser, PLC, WorkStation, Activar, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_ActivarAsync(ByVal iduser As String, ByVal PLC As Integer, ByVal WorkStation As String, ByVal Activar As Boolean, ByVal userState As Object)
            If (Me.SpycaWorkStation_ActivarOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_ActivarOperationCompleted = AddressOf Me.OnSpycaWorkStation_ActivarOperationCompleted
            End If
            ' The argument array must match the blocking version element for element. Otherwise
            ' the async and blocking calls would send different requests for the same inputs.
            Me.InvokeAsync("SpycaWorkStation_Activar", New Object() {iduser, PLC, WorkStation, Activar}, Me.SpycaWorkStation_ActivarOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_ActivarOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_ActivarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_ActivarCompleted(Me, New SpycaWorkStation_ActivarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Datos is serialized into the request as XML together with its schema. A DataTable
            ' whose TableName is empty cannot be serialized, so the call fails on the client
            ' before anything reaches the server.
            Dim results() As Object = Me.Invoke("SpycaWorkStation_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Same Nothing forwarding as the other overload pairs, so the Completed handler
            ' receives UserState as Nothing.
            Me.SpycaWorkStation_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaWorkStation_SaveOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_SaveOperationCompleted = AddressOf Me.OnSpycaWorkStation_SaveOperationCompleted
            End If
            ' The same DataTable reference is placed in the argument array, and it is written into
            ' the request while the async call proceeds. Leave Datos unmodified until
            ' SpycaWorkStation_SaveCompleted fires.
            Me.InvokeAsync("SpycaWorkStation_Save", New Object() {iduser, Datos}, Me.SpycaWorkStation_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_SaveCompleted(Me, New SpycaWorkStation_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_CargarValoresPLC", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_CargarValoresPLC(ByVal iduser As String, ByVal PLC As Integer) As Boolean
            ' Only iduser and the PLC number are sent. The Boolean is the server's own answer,
            ' while faults still arrive as exceptions, as in the other blocking calls.
            Dim results() As Object = Me.Invoke("SpycaWorkStation_CargarValoresPLC", New Object() {iduser, PLC})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_CargarValoresPLCAsync(ByVal iduser As String, ByVal PLC As Integer)
            Me.SpycaWorkStation_CargarValoresPLCAsync(iduser, PLC, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_CargarValoresPLCAsync(ByVal iduser As String, ByVal PLC As Integer, ByVal userState As Object)
            If (Me.SpycaWorkStation_CargarValoresPLCOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_CargarValoresPLCOperationCompleted = AddressOf Me.OnSpycaWorkStation_CargarValoresPLCOperationCompleted
            End If
            Me.InvokeAsync("SpycaWorkStation_CargarValoresPLC", New Object() {iduser, PLC}, Me.SpycaWorkStation_CargarValoresPLCOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_CargarValoresPLCOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_CargarValoresPLCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_CargarValoresPLCCompleted(Me, New SpycaWorkStation_CargarValoresPLCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_DescargarValoresPLC", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_DescargarValoresPLC(ByVal iduser As String, ByVal PLC As Integer) As Boolean
            ' Takes the same arguments as SpycaWorkStation_CargarValoresPLC and differs only in
            ' the method-name string. A wrong string here would compile and silently call the
            ' other operation.
            Dim results() As Object = Me.Invoke("SpycaWorkStation_DescargarValoresPLC", New Object() {iduser, PLC})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_DescargarValoresPLCAsync(ByVal iduser As String, ByVal PLC As Integer)
            Me.SpycaWorkStation_DescargarValoresPLCAsync(iduser, PLC, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_DescargarValoresPLCAsync(ByVal iduser As String, ByVal PLC As Integer, ByVal userState As Object)
            If (Me.SpycaWorkStation_DescargarValoresPLCOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_DescargarValoresPLCOperationCompleted = AddressOf Me.OnSpycaWorkStation_DescargarValoresPLCOperationCompleted
            End If
            Me.InvokeAsync("SpycaWorkStation_DescargarValoresPLC", New Object() {iduser, PLC}, Me.SpycaWorkStation_DescargarValoresPLCOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_DescargarValoresPLCOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_DescargarValoresPLCCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_DescargarValoresPLCCompleted(Me, New SpycaWorkStation_DescargarValoresPLCCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_SetHorasPriorSortingBuffer", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_SetHorasPriorSortingBuffer(ByVal iduser As String, ByVal Horas As Integer) As Boolean
            ' Horas is sent as an Integer with no client-side range check, so zero or negative
            ' values reach the server unchanged. The reply is a Boolean, not the stored value; use
            ' SpycaWorkStation_GetHorasPriorSortingBuffer to read the value back.
            Dim results() As Object = Me.Invoke("SpycaWorkStation_SetHorasPriorSortingBuffer", New Object() {iduser, Horas})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_SetHorasPriorSortingBufferAsync(ByVal iduser As String, ByVal Horas As Integer)
            Me.SpycaWorkStation_SetHorasPriorSortingBufferAsync(iduser, Horas, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_SetHorasPriorSortingBufferAsync(ByVal iduser As String, ByVal Horas As Integer, ByVal userState As Object)
            If (Me.SpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted = AddressOf Me.OnSpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted
            End If
            Me.InvokeAsync("SpycaWorkStation_SetHorasPriorSortingBuffer", New Object() {iduser, Horas}, Me.SpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_SetHorasPriorSortingBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_SetHorasPriorSortingBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_SetHorasPriorSortingBufferCompleted(Me, New SpycaWorkStation_SetHorasPriorSortingBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaWorkStation_GetHorasPriorSortingBuffer", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaWorkStation_GetHorasPriorSortingBuffer(ByVal iduser As String) As Integer
            ' Only iduser is sent. The argument array has one element even though the reply is a
            ' value, because the reply travels in results, not in the argument array.
            Dim results() As Object = Me.Invoke("SpycaWorkStation_GetHorasPriorSortingBuffer", New Object() {iduser})
            ' A Nothing in results(0) converts to 0 under CType, which looks the same as a real 0.
            ' Example: a reply of 48 gives results = {48}, and the function returns 48.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_GetHorasPriorSortingBufferAsync(ByVal iduser As String)
            ' Forwards Nothing as userState, so the Completed handler cannot tell concurrent reads
            ' apart.
            Me.SpycaWorkStation_GetHorasPriorSortingBufferAsync(iduser, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaWorkStation_GetHorasPriorSortingBufferAsync(ByVal iduser As String, ByVal userState As Object)
            If (Me.SpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted Is Nothing) Then
                Me.SpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted = AddressOf Me.OnSpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted
            End If
            ' The single-element array {iduser} must keep the same shape as the blocking call's
            ' array.
            Me.InvokeAsync("SpycaWorkStation_GetHorasPriorSortingBuffer", New Object() {iduser}, Me.SpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaWorkStation_GetHorasPriorSortingBufferOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaWorkStation_GetHorasPriorSortingBufferCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaWorkStation_GetHorasPriorSortingBufferCompleted(Me, New SpycaWorkStation_GetHorasPriorSortingBufferCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaModificaAviso", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaModificaAviso(ByVal iduser As String, ByVal codError As String, ByVal EmailDestinatario As String, ByVal EmailCopia As String, ByVal Descripcion As String) As Boolean
            ' All five values are strings sent in this fixed order. A Nothing string is left out
            ' of the request instead of being sent empty, so the server may treat Nothing and ""
            ' differently. The email fields are not validated on the client.
            Dim results() As Object = Me.Invoke("SpycaModificaAviso", New Object() {iduser, codError, EmailDestinatario, EmailCopia, Descripcion})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaModificaAvisoAsync(ByVal iduser As String, ByVal codError As String, ByVal EmailDestinatario As String, ByVal EmailCopia As String, ByVal Descripcion As String)
            ' Forwards with Nothing as userState; the five strings keep their order.
            Me.SpycaModificaAvisoAsync(iduser, codError, EmailDestinatario, EmailCopia, Descripcion, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaModificaAvisoAsync(ByVal iduser As String, ByVal codError As String, ByVal EmailDestinatario As String, ByVal EmailCopia As String, ByVal Descripcion As String, ByVal userState As Object)
            If (Me.SpycaModificaAvisoOperationCompleted Is Nothing) Then
                Me.SpycaModificaAvisoOperationCompleted = AddressOf Me.OnSpycaModificaAvisoOperationCompleted
            End If
            ' Argument order must stay identical to SpycaModificaAviso. Because all five
            ' parameters are strings, swapping two of them still compiles but sends wrong data.
            Me.InvokeAsync("SpycaModificaAviso", New Object() {iduser, codError, EmailDestinatario, EmailCopia, Descripcion}, Me.SpycaModificaAvisoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaModificaAvisoOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaModificaAvisoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaModificaAvisoCompleted(Me, New SpycaModificaAvisoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAvisosBuscaReemplaza", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAvisosBuscaReemplaza(ByVal iduser As String, ByVal Busca As String, ByVal Reemplaza As String) As Integer
            ' Returns an Integer rather than a Boolean, and Busca and Reemplaza are passed
            ' unchanged, so any matching rules belong to the server. Example: a reply of 3 gives
            ' results = {3}, and the function returns 3. A Nothing reply reads as 0.
            Dim results() As Object = Me.Invoke("SpycaAvisosBuscaReemplaza", New Object() {iduser, Busca, Reemplaza})
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisosBuscaReemplazaAsync(ByVal iduser As String, ByVal Busca As String, ByVal Reemplaza As String)
            Me.SpycaAvisosBuscaReemplazaAsync(iduser, Busca, Reemplaza, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisosBuscaReemplazaAsync(ByVal iduser As String, ByVal Busca As String, ByVal Reemplaza As String, ByVal userState As Object)
            If (Me.SpycaAvisosBuscaReemplazaOperationCompleted Is Nothing) Then
                Me.SpycaAvisosBuscaReemplazaOperationCompleted = AddressOf Me.OnSpycaAvisosBuscaReemplazaOperationCompleted
            End If
            ' Three strings in the same order as the blocking call; the count arrives later in the
            ' Completed args.
            Me.InvokeAsync("SpycaAvisosBuscaReemplaza", New Object() {iduser, Busca, Reemplaza}, Me.SpycaAvisosBuscaReemplazaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaAvisosBuscaReemplazaOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAvisosBuscaReemplazaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaAvisosBuscaReemplazaCompleted(Me, New SpycaAvisosBuscaReemplazaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAvisosTest", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAvisosTest(ByVal iduser As String, ByVal CodError As Integer) As Boolean
            ' CodError is an Integer here, while SpycaModificaAviso takes codError as a String.
            ' Code that uses both must convert the value between the two forms.
            Dim results() As Object = Me.Invoke("SpycaAvisosTest", New Object() {iduser, CodError})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisosTestAsync(ByVal iduser As String, ByVal CodError As Integer)
            Me.SpycaAvisosTestAsync(iduser, CodError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisosTestAsync(ByVal iduser As String, ByVal CodError As Integer, ByVal userState As Object)
            If (Me.SpycaAvisosTestOperationCompleted Is Nothing) Then
                Me.SpycaAvisosTestOperationCompleted = AddressOf Me.OnSpycaAvisosTestOperationCompleted
            End If
            ' CodError is boxed as an Integer in the argument array, matching the blocking form.
            Me.InvokeAsync("SpycaAvisosTest", New Object() {iduser, CodError}, Me.SpycaAvisosTestOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaAvisosTestOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAvisosTestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaAvisosTestCompleted(Me, New SpycaAvisosTestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAvisos_WithParams", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAvisos_WithParams(ByVal iduser As String, ByVal CodError As Integer, ByVal Params() As String) As Boolean
            ' Params is serialized as a sequence of string elements in index order, so {"A", "B"}
            ' becomes two child elements in that order. A Nothing array sends no element at all,
            ' which differs from an empty array.
            Dim results() As Object = Me.Invoke("SpycaAvisos_WithParams", New Object() {iduser, CodError, Params})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisos_WithParamsAsync(ByVal iduser As String, ByVal CodError As Integer, ByVal Params() As String)
            Me.SpycaAvisos_WithParamsAsync(iduser, CodError, Params, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAvisos_WithParamsAsync(ByVal iduser As String, ByVal CodError As Integer, ByVal Params() As String, ByVal userState As Object)
            If (Me.SpycaAvisos_WithParamsOperationCompleted Is Nothing) Then
                Me.SpycaAvisos_WithParamsOperationCompleted = AddressOf Me.OnSpycaAvisos_WithParamsOperationCompleted
            End If
            ' The same Params array is referenced, not copied, while the async request is built.
            ' Avoid changing its elements until the Completed event fires.
            Me.InvokeAsync("SpycaAvisos_WithParams", New Object() {iduser, CodError, Params}, Me.SpycaAvisos_WithParamsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaAvisos_WithParamsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAvisos_WithParamsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaAvisos_WithParamsCompleted(Me, New SpycaAvisos_WithParamsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaCompensaTrazerGetListaTrazer", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaCompensaTrazerGetListaTrazer() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, because VB array declarations give the
            ' upper bound and -1 means no elements. The operation takes no parameters, and no
            ' iduser is sent.
            Dim results() As Object = Me.Invoke("SpycaCompensaTrazerGetListaTrazer", New Object(-1) {})
            ' The DataSet and its schema are rebuilt from the reply XML. A Nothing in results(0)
            ' stays Nothing after CType, so callers must check for it before reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazerGetListaTrazerAsync()
            ' Forwards Nothing as userState; with no parameters, userState is the only per-call
            ' data.
            Me.SpycaCompensaTrazerGetListaTrazerAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazerGetListaTrazerAsync(ByVal userState As Object)
            If (Me.SpycaCompensaTrazerGetListaTrazerOperationCompleted Is Nothing) Then
                Me.SpycaCompensaTrazerGetListaTrazerOperationCompleted = AddressOf Me.OnSpycaCompensaTrazerGetListaTrazerOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking form, so the request body carries
            ' only the wrapper element.
            Me.InvokeAsync("SpycaCompensaTrazerGetListaTrazer", New Object(-1) {}, Me.SpycaCompensaTrazerGetListaTrazerOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same completion pattern: the DataSet is reached through the operation-specific args only
        ''' after Error and Cancelled have been checked.
        ''' </summary>
        Private Sub OnSpycaCompensaTrazerGetListaTrazerOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaCompensaTrazerGetListaTrazerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results holds the DataSet at index 0 when the call succeeded.
                RaiseEvent SpycaCompensaTrazerGetListaTrazerCompleted(Me, New SpycaCompensaTrazerGetListaTrazerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaCompensaTrazerGetListaMonturas", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaCompensaTrazerGetListaMonturas() As System.Data.DataSet
            ' A blocking call with no parameters: the calling thread waits until the whole DataSet
            ' has been downloaded and deserialized.
            Dim results() As Object = Me.Invoke("SpycaCompensaTrazerGetListaMonturas", New Object(-1) {})
            ' Same Nothing rule as SpycaCompensaTrazerGetListaTrazer: check for Nothing before
            ' reading Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
    End Class
    
End Namespace
