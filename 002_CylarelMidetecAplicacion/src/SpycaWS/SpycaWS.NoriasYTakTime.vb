' Forwards calls from client code to SOAP operations on a remote web service through the
' SoapHttpClientProtocol base class, one group of members per operation. Each blocking method
' passes its arguments, in declared order, to Invoke and casts the first element of the returned
' array to its result type. Each async pair shares a per-instance callback field: the short
' overload forwards with a Nothing userState, and the long one creates the callback on first use
' and hands it to InvokeAsync. When the response arrives, the matching On…Completed method
' repackages the base-class completion data and raises the operation's event only if a handler is
' attached.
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
        Public Overloads Sub SpycaNorias_ReimprimirOTAsync(ByVal OT As String, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer, ByVal userState As Object)
            ' The callback delegate is built once per proxy instance and reused by every later
            ' call of this operation, so repeated async calls do not allocate a new delegate each
            ' time.
            If (Me.SpycaNorias_ReimprimirOTOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ReimprimirOTOperationCompleted = AddressOf Me.OnSpycaNorias_ReimprimirOTOperationCompleted
            End If
            ' The string must match the name of a SOAP-attributed method on this class, because
            ' the base class looks the method up by that name to get the action and parameter
            ' layout. A non-null userState must be unique among operations still pending on this
            ' instance, since the base class keys pending calls by it and CancelAsync uses the
            ' same key.
            Me.InvokeAsync("SpycaNorias_ReimprimirOT", New Object() {OT, EsDuplicado, idPrinterDestino}, Me.SpycaNorias_ReimprimirOTOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs on completion, posted through the synchronization context captured when InvokeAsync
        ''' was called. For example, a call started on a UI thread completes on that thread. The arg
        ''' is the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnSpycaNorias_ReimprimirOTOperationCompleted(ByVal arg As Object)
            ' Tests the event's hidden backing field: with no subscriber the response, including
            ' any Error, is discarded without being surfaced.
            If (Not (Me.SpycaNorias_ReimprimirOTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied unchanged into the typed
                ' event args, so handlers must check Error and Cancelled themselves before reading
                ' a result.
                RaiseEvent SpycaNorias_ReimprimirOTCompleted(Me, New SpycaNorias_ReimprimirOTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ImprimirOTManual", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ImprimirOTManual(ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean) As Boolean
            ' Invoke blocks the calling thread until the response arrives or the request fails,
            ' and a SOAP fault is raised as an exception rather than a False return. The array
            ' order must match this method's parameter list, because the request is serialized
            ' from that list.
            Dim results() As Object = Me.Invoke("SpycaNorias_ImprimirOTManual", New Object() {OT, Ojos, idLayout, idPrinterDestino, ForzarCB})
            ' The first array element is the operation's return value; if it arrived as Nothing,
            ' CType yields False, so a missing value and a negative answer look the same here.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImprimirOTManualAsync(ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean)
            ' Passing Nothing as userState means this call cannot be singled out later with
            ' CancelAsync, and several such calls may be pending at once.
            Me.SpycaNorias_ImprimirOTManualAsync(OT, Ojos, idLayout, idPrinterDestino, ForzarCB, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImprimirOTManualAsync(ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean, ByVal userState As Object)
            ' Same lazy, once-per-instance delegate set-up as the other operations, kept in this
            ' operation's own field so completions never cross between operations.
            If (Me.SpycaNorias_ImprimirOTManualOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ImprimirOTManualOperationCompleted = AddressOf Me.OnSpycaNorias_ImprimirOTManualOperationCompleted
            End If
            ' The argument array repeats the blocking method's five parameters in the same order;
            ' adding a parameter means updating this array, the blocking method and the server
            ' together.
            Me.InvokeAsync("SpycaNorias_ImprimirOTManual", New Object() {OT, Ojos, idLayout, idPrinterDestino, ForzarCB}, Me.SpycaNorias_ImprimirOTManualOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_ImprimirOTManualOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the completion is dropped, so callers of the async form learn
            ' nothing unless they subscribed before calling.
            If (Not (Me.SpycaNorias_ImprimirOTManualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_ImprimirOTManualCompleted(Me, New SpycaNorias_ImprimirOTManualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ImprimirOTManualConEvento", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ImprimirOTManualConEvento(ByVal iduser As String, ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean, ByVal CodMSG As Integer) As Boolean
            ' Seven arguments are sent in declared order, so iduser goes first. Swapping OT and
            ' Ojos would still compile, because both are strings, but the server would receive
            ' them in each other's element.
            Dim results() As Object = Me.Invoke("SpycaNorias_ImprimirOTManualConEvento", New Object() {iduser, OT, Ojos, idLayout, idPrinterDestino, ForzarCB, CodMSG})
            ' A False from CType can mean either a False reply or a Nothing result element.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImprimirOTManualConEventoAsync(ByVal iduser As String, ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean, ByVal CodMSG As Integer)
            ' Convenience overload: forwards all seven values plus a Nothing userState to the full
            ' overload below.
            Me.SpycaNorias_ImprimirOTManualConEventoAsync(iduser, OT, Ojos, idLayout, idPrinterDestino, ForzarCB, CodMSG, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImprimirOTManualConEventoAsync(ByVal iduser As String, ByVal OT As String, ByVal Ojos As String, ByVal idLayout As Integer, ByVal idPrinterDestino As Integer, ByVal ForzarCB As Boolean, ByVal CodMSG As Integer, ByVal userState As Object)
            ' The delegate points at this operation's own completion method, so its event is the
            ' only one raised.
            If (Me.SpycaNorias_ImprimirOTManualConEventoOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ImprimirOTManualConEventoOperationCompleted = AddressOf Me.OnSpycaNorias_ImprimirOTManualConEventoOperationCompleted
            End If
            ' Returns immediately; the Boolean result later reaches subscribers only through the
            ' completion event.
            Me.InvokeAsync("SpycaNorias_ImprimirOTManualConEvento", New Object() {iduser, OT, Ojos, idLayout, idPrinterDestino, ForzarCB, CodMSG}, Me.SpycaNorias_ImprimirOTManualConEventoOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_ImprimirOTManualConEventoOperationCompleted(ByVal arg As Object)
            ' The event fires only when at least one handler is attached.
            If (Not (Me.SpycaNorias_ImprimirOTManualConEventoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is non-null when the request failed; reading the result then is not
                ' meaningful.
                RaiseEvent SpycaNorias_ImprimirOTManualConEventoCompleted(Me, New SpycaNorias_ImprimirOTManualConEventoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_SelectPrinterSave", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_SelectPrinterSave(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The DataTable is serialized as XML into the request, and DataTable XML serialization
            ' fails on a table whose TableName is not set, so Datos needs a name before this call.
            Dim results() As Object = Me.Invoke("SpycaNorias_SelectPrinterSave", New Object() {iduser, Datos})
            ' The Boolean is taken from the first response element, with Nothing becoming False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_SelectPrinterSaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState, so this call cannot be cancelled individually.
            Me.SpycaNorias_SelectPrinterSaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_SelectPrinterSaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Lazily creates and caches the completion callback for this operation on first async
            ' use.
            If (Me.SpycaNorias_SelectPrinterSaveOperationCompleted Is Nothing) Then
                Me.SpycaNorias_SelectPrinterSaveOperationCompleted = AddressOf Me.OnSpycaNorias_SelectPrinterSaveOperationCompleted
            End If
            ' The table is serialized when the request is built. The same naming rule for the
            ' DataTable holds as for the blocking call.
            Me.InvokeAsync("SpycaNorias_SelectPrinterSave", New Object() {iduser, Datos}, Me.SpycaNorias_SelectPrinterSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_SelectPrinterSaveOperationCompleted(ByVal arg As Object)
            ' A check on the event's backing field; no handler means the completion is ignored.
            If (Not (Me.SpycaNorias_SelectPrinterSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw completion values are handed to the typed event args; nothing is
                ' unpacked here.
                RaiseEvent SpycaNorias_SelectPrinterSaveCompleted(Me, New SpycaNorias_SelectPrinterSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNoriasDesvios_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNoriasDesvios_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Same request shape as the other save operations: the user id followed by one
            ' DataTable, sent in that order.
            Dim results() As Object = Me.Invoke("SpycaNoriasDesvios_Save", New Object() {iduser, Datos})
            ' First response element cast to Boolean; a SOAP fault throws before this line is
            ' reached.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNoriasDesvios_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Short form with a Nothing userState; use the three-argument overload to be able to
            ' cancel.
            Me.SpycaNoriasDesvios_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNoriasDesvios_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' One callback instance per proxy serves every async call of this operation.
            If (Me.SpycaNoriasDesvios_SaveOperationCompleted Is Nothing) Then
                Me.SpycaNoriasDesvios_SaveOperationCompleted = AddressOf Me.OnSpycaNoriasDesvios_SaveOperationCompleted
            End If
            ' Any state needed in the handler, such as which table was sent, has to travel in
            ' userState because the event args carry only what the base class returns.
            Me.InvokeAsync("SpycaNoriasDesvios_Save", New Object() {iduser, Datos}, Me.SpycaNoriasDesvios_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNoriasDesvios_SaveOperationCompleted(ByVal arg As Object)
            ' Completion is silently dropped when nothing is subscribed.
            If (Not (Me.SpycaNoriasDesvios_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through to subscribers unchanged.
                RaiseEvent SpycaNoriasDesvios_SaveCompleted(Me, New SpycaNoriasDesvios_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNoriasClientesImpresoras_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNoriasClientesImpresoras_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the user id and the table as the wrapped request body; the operation name
            ' string must stay identical to this method's name.
            Dim results() As Object = Me.Invoke("SpycaNoriasClientesImpresoras_Save", New Object() {iduser, Datos})
            ' CType turns a Nothing result into False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNoriasClientesImpresoras_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Delegates to the full overload with Nothing as userState.
            Me.SpycaNoriasClientesImpresoras_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNoriasClientesImpresoras_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Lazy initialisation of the cached completion callback, done once per proxy instance.
            If (Me.SpycaNoriasClientesImpresoras_SaveOperationCompleted Is Nothing) Then
                Me.SpycaNoriasClientesImpresoras_SaveOperationCompleted = AddressOf Me.OnSpycaNoriasClientesImpresoras_SaveOperationCompleted
            End If
            ' Non-blocking; the outcome arrives only through the matching completion event.
            Me.InvokeAsync("SpycaNoriasClientesImpresoras_Save", New Object() {iduser, Datos}, Me.SpycaNoriasClientesImpresoras_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNoriasClientesImpresoras_SaveOperationCompleted(ByVal arg As Object)
            ' No subscriber means no notification, even if the call failed.
            If (Not (Me.SpycaNoriasClientesImpresoras_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base-class completion data through to the typed event args.
                RaiseEvent SpycaNoriasClientesImpresoras_SaveCompleted(Me, New SpycaNoriasClientesImpresoras_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_FlujoEntrada", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_FlujoEntrada(ByVal mCGS As String) As String
            ' Single string argument; Invoke blocks until the reply is read.
            Dim results() As Object = Me.Invoke("SpycaNorias_FlujoEntrada", New Object() {mCGS})
            ' Unlike the Boolean and Integer casts, CType keeps a Nothing result as Nothing, so
            ' callers must handle a null string as well as an empty one.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_FlujoEntradaAsync(ByVal mCGS As String)
            ' Forwards to the two-argument overload with a Nothing userState.
            Me.SpycaNorias_FlujoEntradaAsync(mCGS, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_FlujoEntradaAsync(ByVal mCGS As String, ByVal userState As Object)
            ' The callback is created only on the first async call of this operation and reused
            ' afterwards.
            If (Me.SpycaNorias_FlujoEntradaOperationCompleted Is Nothing) Then
                Me.SpycaNorias_FlujoEntradaOperationCompleted = AddressOf Me.OnSpycaNorias_FlujoEntradaOperationCompleted
            End If
            ' The single-element array must stay in step with the blocking method's one parameter.
            Me.InvokeAsync("SpycaNorias_FlujoEntrada", New Object() {mCGS}, Me.SpycaNorias_FlujoEntradaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_FlujoEntradaOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no handler is attached.
            If (Not (Me.SpycaNorias_FlujoEntradaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A null string result and a failed call are told apart only by Error in the event
                ' args.
                RaiseEvent SpycaNorias_FlujoEntradaCompleted(Me, New SpycaNorias_FlujoEntradaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ProcesarEntradasSAP", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ProcesarEntradasSAP(ByVal iduser As String, ByVal CGS As String) As Integer
            ' Sends the user id and CGS in that order and blocks for the Integer reply.
            Dim results() As Object = Me.Invoke("SpycaNorias_ProcesarEntradasSAP", New Object() {iduser, CGS})
            ' A Nothing result element becomes 0 through CType, which callers cannot tell apart
            ' from a real zero.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ProcesarEntradasSAPAsync(ByVal iduser As String, ByVal CGS As String)
            ' Nothing userState: the call runs but cannot be targeted by CancelAsync.
            Me.SpycaNorias_ProcesarEntradasSAPAsync(iduser, CGS, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ProcesarEntradasSAPAsync(ByVal iduser As String, ByVal CGS As String, ByVal userState As Object)
            ' Shares the lazy, cached-callback pattern with every other operation in the class.
            If (Me.SpycaNorias_ProcesarEntradasSAPOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ProcesarEntradasSAPOperationCompleted = AddressOf Me.OnSpycaNorias_ProcesarEntradasSAPOperationCompleted
            End If
            ' Returns at once; the Integer arrives through the completion event.
            Me.InvokeAsync("SpycaNorias_ProcesarEntradasSAP", New Object() {iduser, CGS}, Me.SpycaNorias_ProcesarEntradasSAPOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_ProcesarEntradasSAPOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a subscriber exists.
            If (Not (Me.SpycaNorias_ProcesarEntradasSAPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args receive the raw Results array; the Integer is read from it there,
                ' not here.
                RaiseEvent SpycaNorias_ProcesarEntradasSAPCompleted(Me, New SpycaNorias_ProcesarEntradasSAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_DownloadDUS_SAP", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_DownloadDUS_SAP(ByVal iduser As String, ByVal CGS As String, ByRef ErrData As System.Data.DataTable) As Boolean
            ' ErrData is declared ByRef and sent as an input, so whatever table the caller passes
            ' is serialized into the request as well.
            Dim results() As Object = Me.Invoke("SpycaNorias_DownloadDUS_SAP", New Object() {iduser, CGS, ErrData})
            ' The response array holds the return value first and the ByRef parameter second. The
            ' caller's variable is replaced by the table the server sends back, which may be
            ' Nothing.
            ErrData = CType(results(1),System.Data.DataTable)
            ' The Boolean comes from the first element, with Nothing becoming False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_DownloadDUS_SAPAsync(ByVal iduser As String, ByVal CGS As String, ByVal ErrData As System.Data.DataTable)
            ' Takes ErrData ByVal, so the table the server returns is never written back to the
            ' caller's variable.
            Me.SpycaNorias_DownloadDUS_SAPAsync(iduser, CGS, ErrData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_DownloadDUS_SAPAsync(ByVal iduser As String, ByVal CGS As String, ByVal ErrData As System.Data.DataTable, ByVal userState As Object)
            ' Caches this operation's completion callback on first async use.
            If (Me.SpycaNorias_DownloadDUS_SAPOperationCompleted Is Nothing) Then
                Me.SpycaNorias_DownloadDUS_SAPOperationCompleted = AddressOf Me.OnSpycaNorias_DownloadDUS_SAPOperationCompleted
            End If
            ' ErrData is sent as input; the server's replacement table is reachable only through
            ' the completion event args.
            Me.InvokeAsync("SpycaNorias_DownloadDUS_SAP", New Object() {iduser, CGS, ErrData}, Me.SpycaNorias_DownloadDUS_SAPOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_DownloadDUS_SAPOperationCompleted(ByVal arg As Object)
            ' Without a handler, both the Boolean result and the returned error table are lost.
            If (Not (Me.SpycaNorias_DownloadDUS_SAPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The full Results array, holding the return value and the returned table, goes to
                ' the event args unchanged.
                RaiseEvent SpycaNorias_DownloadDUS_SAPCompleted(Me, New SpycaNorias_DownloadDUS_SAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_EnviaDUS_Kardex", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_EnviaDUS_Kardex(ByVal iduser As String, ByVal IDDUS As String) As Boolean
            ' Sends the user id and IDDUS in that order, blocking until the reply or a fault.
            Dim results() As Object = Me.Invoke("SpycaNorias_EnviaDUS_Kardex", New Object() {iduser, IDDUS})
            ' Returns False both for a False reply and for a Nothing result element.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_EnviaDUS_KardexAsync(ByVal iduser As String, ByVal IDDUS As String)
            ' Short overload: Nothing userState, so it cannot be cancelled individually.
            Me.SpycaNorias_EnviaDUS_KardexAsync(iduser, IDDUS, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_EnviaDUS_KardexAsync(ByVal iduser As String, ByVal IDDUS As String, ByVal userState As Object)
            ' The delegate is built once and kept in this operation's own field.
            If (Me.SpycaNorias_EnviaDUS_KardexOperationCompleted Is Nothing) Then
                Me.SpycaNorias_EnviaDUS_KardexOperationCompleted = AddressOf Me.OnSpycaNorias_EnviaDUS_KardexOperationCompleted
            End If
            ' Non-blocking request with the same argument order as the blocking method.
            Me.InvokeAsync("SpycaNorias_EnviaDUS_Kardex", New Object() {iduser, IDDUS}, Me.SpycaNorias_EnviaDUS_KardexOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_EnviaDUS_KardexOperationCompleted(ByVal arg As Object)
            ' Completion is ignored when nobody has subscribed.
            If (Not (Me.SpycaNorias_EnviaDUS_KardexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the completion data through without interpreting it.
                RaiseEvent SpycaNorias_EnviaDUS_KardexCompleted(Me, New SpycaNorias_EnviaDUS_KardexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ParaTakTime", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ParaTakTime(ByVal CGS As String, ByVal Centro As String) As Boolean
            ' CGS and Centro are both strings, so passing them in the wrong order compiles but
            ' sends each value under the other's element.
            Dim results() As Object = Me.Invoke("ParaTakTime", New Object() {CGS, Centro})
            ' CType maps a Nothing result to False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ParaTakTimeAsync(ByVal CGS As String, ByVal Centro As String)
            ' Forwards with a Nothing userState.
            Me.ParaTakTimeAsync(CGS, Centro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ParaTakTimeAsync(ByVal CGS As String, ByVal Centro As String, ByVal userState As Object)
            ' Lazily creates the cached completion callback for this operation.
            If (Me.ParaTakTimeOperationCompleted Is Nothing) Then
                Me.ParaTakTimeOperationCompleted = AddressOf Me.OnParaTakTimeOperationCompleted
            End If
            ' The argument order matches the blocking method: CGS first, then Centro.
            Me.InvokeAsync("ParaTakTime", New Object() {CGS, Centro}, Me.ParaTakTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OnParaTakTimeOperationCompleted(ByVal arg As Object)
            ' Raised only when a handler is attached to the event.
            If (Not (Me.ParaTakTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args get the raw completion values.
                RaiseEvent ParaTakTimeCompleted(Me, New ParaTakTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/EstadoTakTime", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EstadoTakTime(ByVal cgs As String, ByVal centro As String) As String
            ' Same two string arguments as the related operations, with the parameter names in
            ' lower case here; only the order matters to the serialized request.
            Dim results() As Object = Me.Invoke("EstadoTakTime", New Object() {cgs, centro})
            ' The string result may be Nothing, which CType leaves as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EstadoTakTimeAsync(ByVal cgs As String, ByVal centro As String)
            ' Delegates to the full overload with a Nothing userState.
            Me.EstadoTakTimeAsync(cgs, centro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EstadoTakTimeAsync(ByVal cgs As String, ByVal centro As String, ByVal userState As Object)
            ' Callback created once per instance and reused on later calls.
            If (Me.EstadoTakTimeOperationCompleted Is Nothing) Then
                Me.EstadoTakTimeOperationCompleted = AddressOf Me.OnEstadoTakTimeOperationCompleted
            End If
            ' Returns immediately; the string result reaches subscribers through the completion
            ' event.
            Me.InvokeAsync("EstadoTakTime", New Object() {cgs, centro}, Me.EstadoTakTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OnEstadoTakTimeOperationCompleted(ByVal arg As Object)
            ' Completion is discarded when no handler is attached.
            If (Not (Me.EstadoTakTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error before reading the string result.
                RaiseEvent EstadoTakTimeCompleted(Me, New EstadoTakTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/esHoraDeRearrancarTakTime", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function esHoraDeRearrancarTakTime(ByVal CGS As String, ByVal centro As String) As Boolean
            ' Blocking call with CGS and centro in that order; faults surface as exceptions.
            Dim results() As Object = Me.Invoke("esHoraDeRearrancarTakTime", New Object() {CGS, centro})
            ' A Nothing result becomes False through CType.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub esHoraDeRearrancarTakTimeAsync(ByVal CGS As String, ByVal centro As String)
            ' Forwards with a Nothing userState, so the call cannot be cancelled individually.
            Me.esHoraDeRearrancarTakTimeAsync(CGS, centro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub esHoraDeRearrancarTakTimeAsync(ByVal CGS As String, ByVal centro As String, ByVal userState As Object)
            ' The cached field points at this operation's own completion method, which decides
            ' whether its event is raised.
            If (Me.esHoraDeRearrancarTakTimeOperationCompleted Is Nothing) Then
                Me.esHoraDeRearrancarTakTimeOperationCompleted = AddressOf Me.OnesHoraDeRearrancarTakTimeOperationCompleted
            End If
            ' Non-blocking request; its outcome is delivered through the completion callback set
            ' above.
            Me.InvokeAsync("esHoraDeRearrancarTakTime", New Object() {CGS, centro}, Me.esHoraDeRearrancarTakTimeOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
