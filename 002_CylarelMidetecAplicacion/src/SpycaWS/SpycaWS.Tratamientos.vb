' Client calls for a set of SOAP operations. Each operation has a blocking function that passes
' its arguments to the inherited Invoke and unpacks the returned object array. Each also has async
' overloads that start the same request with InvokeAsync and report back through a completed
' event. In that async path, a private On...OperationCompleted callback wraps the outcome in a
' typed event-args object and raises the matching event. The callback delegate is stored in a
' per-operation field the first time it is needed and reused afterwards.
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
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/IntroduceLenteEnLoteTratamientos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IntroduceLenteEnLoteTratamientos(ByRef mError As String, ByVal caja As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String) As Boolean
            ' The string passed to Invoke must match this method's own name, because the base
            ' class finds the SOAP attribute on that method by name. The array must follow the
            ' signature order, so mError goes first and its current value is sent to the server as
            ' input.
            Dim results() As Object = Me.Invoke("IntroduceLenteEnLoteTratamientos", New Object() {mError, caja, ot, ojo, Lote})
            ' The results array holds the return value first and then the ByRef parameters in
            ' order, so the single out value is at index 1 even though mError is the first
            ' argument. A SOAP fault throws out of Invoke before this line, so the caller's mError
            ' is left unchanged.
            mError = CType(results(1),String)
            ' If the reply carries no Boolean, results(0) is Nothing and CType turns it into
            ' False. A refusal and an empty reply therefore look the same, and mError is the way
            ' to tell them apart.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub IntroduceLenteEnLoteTratamientosAsync(ByVal mError As String, ByVal caja As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String)
            ' Forwards with a Nothing userState. Use the longer overload when several calls of
            ' this operation may be in flight at once and the handler must tell them apart.
            Me.IntroduceLenteEnLoteTratamientosAsync(mError, caja, ot, ojo, Lote, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub IntroduceLenteEnLoteTratamientosAsync(ByVal mError As String, ByVal caja As String, ByVal ot As String, ByVal ojo As String, ByVal Lote As String, ByVal userState As Object)
            ' The delegate is built once per proxy instance and kept in this field, so repeated
            ' async calls reuse it instead of creating a new one each time.
            If (Me.IntroduceLenteEnLoteTratamientosOperationCompleted Is Nothing) Then
                Me.IntroduceLenteEnLoteTratamientosOperationCompleted = AddressOf Me.OnIntroduceLenteEnLoteTratamientosOperationCompleted
            End If
            ' mError is ByVal here, so the caller's variable is never updated. The server's text
            ' reaches the caller only through the Results of the completed event args. The call
            ' returns at once and the callback runs when the response arrives.
            Me.InvokeAsync("IntroduceLenteEnLoteTratamientos", New Object() {mError, caja, ot, ojo, Lote}, Me.IntroduceLenteEnLoteTratamientosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, whether the call succeeded, failed or was cancelled. arg
        ''' is the InvokeCompletedEventArgs that the base class builds.
        ''' </summary>
        Private Sub OnIntroduceLenteEnLoteTratamientosOperationCompleted(ByVal arg As Object)
            ' The Event suffix names the hidden backing field that VB creates for the event. When
            ' no handler is attached, the result, including any error, is dropped without notice.
            If (Not (Me.IntroduceLenteEnLoteTratamientosCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync always passes this type to the callback it
                ' was given.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed over unchanged. A failed call
                ' still raises the event, with Error set, instead of throwing.
                RaiseEvent IntroduceLenteEnLoteTratamientosCompleted(Me, New IntroduceLenteEnLoteTratamientosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/AgrupaOTsTratamientosEnCaja", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AgrupaOTsTratamientosEnCaja(ByVal sChasis As String, ByRef mError As String) As Integer
            ' Here mError comes after sChasis, so it is the second element of the request array.
            ' The wire order follows the declared parameters.
            Dim results() As Object = Me.Invoke("AgrupaOTsTratamientosEnCaja", New Object() {sChasis, mError})
            ' Still index 1: only the return value comes before the out parameters in the results
            ' array, wherever mError sits in the signature.
            mError = CType(results(1),String)
            ' A missing Integer in the reply converts to 0 through CType, so a zero result and an
            ' absent one look the same to the caller.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AgrupaOTsTratamientosEnCajaAsync(ByVal sChasis As String, ByVal mError As String)
            ' Passes Nothing as userState, so handlers of this event cannot tell concurrent calls
            ' apart.
            Me.AgrupaOTsTratamientosEnCajaAsync(sChasis, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AgrupaOTsTratamientosEnCajaAsync(ByVal sChasis As String, ByVal mError As String, ByVal userState As Object)
            ' Binds the handler for this operation only; every operation in the class keeps its
            ' own delegate field.
            If (Me.AgrupaOTsTratamientosEnCajaOperationCompleted Is Nothing) Then
                Me.AgrupaOTsTratamientosEnCajaOperationCompleted = AddressOf Me.OnAgrupaOTsTratamientosEnCajaOperationCompleted
            End If
            ' The async request sends mError's value as input, as the blocking call does. Any text
            ' the server returns comes back in the event args, not in this argument.
            Me.InvokeAsync("AgrupaOTsTratamientosEnCaja", New Object() {sChasis, mError}, Me.AgrupaOTsTratamientosEnCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnAgrupaOTsTratamientosEnCajaOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to AgrupaOTsTratamientosEnCajaCompleted, the outcome of this
            ' call is not reported anywhere.
            If (Not (Me.AgrupaOTsTratamientosEnCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args receive the raw results array, in which index 0 holds the
                ' Integer returned by the server.
                RaiseEvent AgrupaOTsTratamientosEnCajaCompleted(Me, New AgrupaOTsTratamientosEnCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ConsultaOjosChasisTratamientos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaOjosChasisTratamientos(ByVal ot As String, ByRef mError As String) As String
            ' The request body carries ot and then the current mError value, in that order.
            Dim results() As Object = Me.Invoke("ConsultaOjosChasisTratamientos", New Object() {ot, mError})
            ' Copied back before the return, so the caller gets the server's text even when the
            ' returned string is Nothing.
            mError = CType(results(1),String)
            ' CType on a String leaves Nothing as Nothing, unlike the Boolean and Integer
            ' operations, so callers must check for it before using the value.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaOjosChasisTratamientosAsync(ByVal ot As String, ByVal mError As String)
            ' For callers that do not need a userState in the completed event.
            Me.ConsultaOjosChasisTratamientosAsync(ot, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaOjosChasisTratamientosAsync(ByVal ot As String, ByVal mError As String, ByVal userState As Object)
            ' The field stays Nothing until the first async call of this operation on this
            ' instance.
            If (Me.ConsultaOjosChasisTratamientosOperationCompleted Is Nothing) Then
                Me.ConsultaOjosChasisTratamientosOperationCompleted = AddressOf Me.OnConsultaOjosChasisTratamientosOperationCompleted
            End If
            ' The same ot and mError order as the blocking call; the response is read later in the
            ' callback.
            Me.InvokeAsync("ConsultaOjosChasisTratamientos", New Object() {ot, mError}, Me.ConsultaOjosChasisTratamientosOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaOjosChasisTratamientosOperationCompleted(ByVal arg As Object)
            ' The handler check and event raise follow the same pattern as every other callback in
            ' the class.
            If (Not (Me.ConsultaOjosChasisTratamientosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaOjosChasisTratamientosCompleted(Me, New ConsultaOjosChasisTratamientosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ConsultaMaquinasDurcap", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaMaquinasDurcap(ByRef mError As String) As DataTable
            ' mError is the only parameter, so the request array has a single element, which is
            ' sent as input and also returned as output.
            Dim results() As Object = Me.Invoke("ConsultaMaquinasDurcap", New Object() {mError})
            ' Same results layout as the other operations: return value at index 0, mError at
            ' index 1.
            mError = CType(results(1),String)
            ' When the reply holds no table, CType yields Nothing rather than an empty DataTable,
            ' so test for Nothing before reading rows.
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaMaquinasDurcapAsync(ByVal mError As String)
            ' Only mError and a Nothing userState are forwarded, because the operation takes no
            ' other input.
            Me.ConsultaMaquinasDurcapAsync(mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaMaquinasDurcapAsync(ByVal mError As String, ByVal userState As Object)
            ' Lazily binds OnConsultaMaquinasDurcapOperationCompleted as the callback for this
            ' operation.
            If (Me.ConsultaMaquinasDurcapOperationCompleted Is Nothing) Then
                Me.ConsultaMaquinasDurcapOperationCompleted = AddressOf Me.OnConsultaMaquinasDurcapOperationCompleted
            End If
            ' One-element argument array, matching the blocking ConsultaMaquinasDurcap call.
            Me.InvokeAsync("ConsultaMaquinasDurcap", New Object() {mError}, Me.ConsultaMaquinasDurcapOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaMaquinasDurcapOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the DataTable returned by the async call is discarded.
            If (Not (Me.ConsultaMaquinasDurcapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaMaquinasDurcapCompleted(Me, New ConsultaMaquinasDurcapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ConsultaMaquinasAR", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaMaquinasAR(ByRef mError As String) As DataTable
            ' Same shape as ConsultaMaquinasDurcap: only mError is sent, and a DataTable is
            ' expected back.
            Dim results() As Object = Me.Invoke("ConsultaMaquinasAR", New Object() {mError})
            ' The server's error text replaces the caller's mError, even when the call succeeds.
            mError = CType(results(1),String)
            ' Nothing is passed through as Nothing, so an empty reply is not turned into an empty
            ' table.
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaMaquinasARAsync(ByVal mError As String)
            ' Forwards to the userState overload with Nothing.
            Me.ConsultaMaquinasARAsync(mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaMaquinasARAsync(ByVal mError As String, ByVal userState As Object)
            ' Lazily creates this operation's callback delegate and reuses it on later calls.
            If (Me.ConsultaMaquinasAROperationCompleted Is Nothing) Then
                Me.ConsultaMaquinasAROperationCompleted = AddressOf Me.OnConsultaMaquinasAROperationCompleted
            End If
            ' Returns without waiting; the DataTable arrives later through
            ' ConsultaMaquinasARCompleted.
            Me.InvokeAsync("ConsultaMaquinasAR", New Object() {mError}, Me.ConsultaMaquinasAROperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaMaquinasAROperationCompleted(ByVal arg As Object)
            ' The callback raises the event only when at least one handler is subscribed.
            If (Not (Me.ConsultaMaquinasARCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaMaquinasARCompleted(Me, New ConsultaMaquinasARCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/LotesCoronaMaquinaAR", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function LotesCoronaMaquinaAR(ByVal Maquina As String, ByVal Corona As String, ByRef mError As String) As DataTable
            ' Maquina and Corona are sent first and mError last, in the order of the signature;
            ' swapping Maquina and Corona in the array would send each value under the other
            ' parameter.
            Dim results() As Object = Me.Invoke("LotesCoronaMaquinaAR", New Object() {Maquina, Corona, mError})
            ' mError is the third argument but the first out parameter, so it is still read from
            ' index 1.
            mError = CType(results(1),String)
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub LotesCoronaMaquinaARAsync(ByVal Maquina As String, ByVal Corona As String, ByVal mError As String)
            ' Keeps the Maquina, Corona, mError order when forwarding, and adds a Nothing
            ' userState.
            Me.LotesCoronaMaquinaARAsync(Maquina, Corona, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub LotesCoronaMaquinaARAsync(ByVal Maquina As String, ByVal Corona As String, ByVal mError As String, ByVal userState As Object)
            ' The delegate field is checked for Nothing so the AddressOf binding happens only once
            ' per instance.
            If (Me.LotesCoronaMaquinaAROperationCompleted Is Nothing) Then
                Me.LotesCoronaMaquinaAROperationCompleted = AddressOf Me.OnLotesCoronaMaquinaAROperationCompleted
            End If
            ' The array order here must match the blocking call, or the server receives the values
            ' under the wrong parameter names.
            Me.InvokeAsync("LotesCoronaMaquinaAR", New Object() {Maquina, Corona, mError}, Me.LotesCoronaMaquinaAROperationCompleted, userState)
        End Sub
        
        Private Sub OnLotesCoronaMaquinaAROperationCompleted(ByVal arg As Object)
            ' The typed event args are built only when someone is listening.
            If (Not (Me.LotesCoronaMaquinaARCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LotesCoronaMaquinaARCompleted(Me, New LotesCoronaMaquinaARCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ConsultaCoronasMaquinaAR", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaCoronasMaquinaAR(ByVal Maquina As String, ByRef mError As String) As DataTable
            ' Sends Maquina and then the caller's current mError value.
            Dim results() As Object = Me.Invoke("ConsultaCoronasMaquinaAR", New Object() {Maquina, mError})
            ' The caller's mError is overwritten with whatever the server returned for it,
            ' including Nothing.
            mError = CType(results(1),String)
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaCoronasMaquinaARAsync(ByVal Maquina As String, ByVal mError As String)
            ' Forwards with Nothing as userState.
            Me.ConsultaCoronasMaquinaARAsync(Maquina, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaCoronasMaquinaARAsync(ByVal Maquina As String, ByVal mError As String, ByVal userState As Object)
            ' Lazily binds this operation's completion callback.
            If (Me.ConsultaCoronasMaquinaAROperationCompleted Is Nothing) Then
                Me.ConsultaCoronasMaquinaAROperationCompleted = AddressOf Me.OnConsultaCoronasMaquinaAROperationCompleted
            End If
            ' Returns immediately; the result and the server's mError are reported through
            ' ConsultaCoronasMaquinaARCompleted.
            Me.InvokeAsync("ConsultaCoronasMaquinaAR", New Object() {Maquina, mError}, Me.ConsultaCoronasMaquinaAROperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaCoronasMaquinaAROperationCompleted(ByVal arg As Object)
            ' No event and no error are raised when no handler is attached, even if the call
            ' failed.
            If (Not (Me.ConsultaCoronasMaquinaARCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaCoronasMaquinaARCompleted(Me, New ConsultaCoronasMaquinaARCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/EventoEntradaMaquinasDurcap", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EventoEntradaMaquinasDurcap(ByVal lote As String, ByVal DescripcionSCL As String, ByRef mError As String) As DataTable
            ' lote, DescripcionSCL and mError are sent in that order.
            Dim results() As Object = Me.Invoke("EventoEntradaMaquinasDurcap", New Object() {lote, DescripcionSCL, mError})
            ' Index 1 holds the single out value, mError, as in every operation here that declares
            ' it.
            mError = CType(results(1),String)
            ' A DataTable is expected back from this operation too; Nothing is possible when the
            ' reply has none.
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub EventoEntradaMaquinasDurcapAsync(ByVal lote As String, ByVal DescripcionSCL As String, ByVal mError As String)
            ' Forwards all three arguments unchanged and adds a Nothing userState.
            Me.EventoEntradaMaquinasDurcapAsync(lote, DescripcionSCL, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub EventoEntradaMaquinasDurcapAsync(ByVal lote As String, ByVal DescripcionSCL As String, ByVal mError As String, ByVal userState As Object)
            ' The field is Nothing only before the first async call on this instance.
            If (Me.EventoEntradaMaquinasDurcapOperationCompleted Is Nothing) Then
                Me.EventoEntradaMaquinasDurcapOperationCompleted = AddressOf Me.OnEventoEntradaMaquinasDurcapOperationCompleted
            End If
            ' Same argument order as EventoEntradaMaquinasDurcap; mError is input only on this
            ' path.
            Me.InvokeAsync("EventoEntradaMaquinasDurcap", New Object() {lote, DescripcionSCL, mError}, Me.EventoEntradaMaquinasDurcapOperationCompleted, userState)
        End Sub
        
        Private Sub OnEventoEntradaMaquinasDurcapOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome of the call, including any Error, is lost.
            If (Not (Me.EventoEntradaMaquinasDurcapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent EventoEntradaMaquinasDurcapCompleted(Me, New EventoEntradaMaquinasDurcapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ConsultaLoteTratamientosEnCaja", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLoteTratamientosEnCaja(ByVal iDLote As String, ByRef mError As String) As DataTable
            ' Sends iDLote and the caller's mError, in that order.
            Dim results() As Object = Me.Invoke("ConsultaLoteTratamientosEnCaja", New Object() {iDLote, mError})
            ' The server's text for mError is written back even when the table is returned
            ' normally.
            mError = CType(results(1),String)
            ' CType does not replace Nothing with an empty table, so callers must handle Nothing.
            Return CType(results(0),DataTable)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteTratamientosEnCajaAsync(ByVal iDLote As String, ByVal mError As String)
            ' Forwards with a Nothing userState.
            Me.ConsultaLoteTratamientosEnCajaAsync(iDLote, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultaLoteTratamientosEnCajaAsync(ByVal iDLote As String, ByVal mError As String, ByVal userState As Object)
            ' Binds OnConsultaLoteTratamientosEnCajaOperationCompleted once and keeps the delegate
            ' for later calls.
            If (Me.ConsultaLoteTratamientosEnCajaOperationCompleted Is Nothing) Then
                Me.ConsultaLoteTratamientosEnCajaOperationCompleted = AddressOf Me.OnConsultaLoteTratamientosEnCajaOperationCompleted
            End If
            ' Non-blocking counterpart of ConsultaLoteTratamientosEnCaja with the same argument
            ' order.
            Me.InvokeAsync("ConsultaLoteTratamientosEnCaja", New Object() {iDLote, mError}, Me.ConsultaLoteTratamientosEnCajaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaLoteTratamientosEnCajaOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached.
            If (Not (Me.ConsultaLoteTratamientosEnCajaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLoteTratamientosEnCajaCompleted(Me, New ConsultaLoteTratamientosEnCajaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/ReprocesoOTDurcap", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReprocesoOTDurcap(ByVal iDLote As String, ByVal ot As String, ByRef mError As String) As Boolean
            ' iDLote, ot and mError are sent in that order.
            Dim results() As Object = Me.Invoke("ReprocesoOTDurcap", New Object() {iDLote, ot, mError})
            ' mError is read from index 1, right after the Boolean return value.
            mError = CType(results(1),String)
            ' As in IntroduceLenteEnLoteTratamientos, an empty reply converts to False, so read
            ' mError to tell a failure from a missing value.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ReprocesoOTDurcapAsync(ByVal iDLote As String, ByVal ot As String, ByVal mError As String)
            ' Forwards with Nothing as userState.
            Me.ReprocesoOTDurcapAsync(iDLote, ot, mError, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ReprocesoOTDurcapAsync(ByVal iDLote As String, ByVal ot As String, ByVal mError As String, ByVal userState As Object)
            ' Creates the delegate on the first async call only.
            If (Me.ReprocesoOTDurcapOperationCompleted Is Nothing) Then
                Me.ReprocesoOTDurcapOperationCompleted = AddressOf Me.OnReprocesoOTDurcapOperationCompleted
            End If
            ' Same argument order as ReprocesoOTDurcap.
            Me.InvokeAsync("ReprocesoOTDurcap", New Object() {iDLote, ot, mError}, Me.ReprocesoOTDurcapOperationCompleted, userState)
        End Sub
        
        Private Sub OnReprocesoOTDurcapOperationCompleted(ByVal arg As Object)
            ' Without a handler for ReprocesoOTDurcapCompleted, the Boolean result is not
            ' delivered anywhere.
            If (Not (Me.ReprocesoOTDurcapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReprocesoOTDurcapCompleted(Me, New ReprocesoOTDurcapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ImpresorasSave", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ImpresorasSave(ByVal iduser As String, ByVal Datos As DataTable) As Boolean
            ' This operation has no mError, so the results array holds only the return value. A
            ' failure shows up only as False or as an exception from Invoke.
            Dim results() As Object = Me.Invoke("SpycaNorias_ImpresorasSave", New Object() {iduser, Datos})
            ' An empty reply converts to False through CType, which looks the same as a reported
            ' failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImpresorasSaveAsync(ByVal iduser As String, ByVal Datos As DataTable)
            ' Forwards iduser and Datos with a Nothing userState.
            Me.SpycaNorias_ImpresorasSaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ImpresorasSaveAsync(ByVal iduser As String, ByVal Datos As DataTable, ByVal userState As Object)
            ' Lazily binds the save callback for this instance.
            If (Me.SpycaNorias_ImpresorasSaveOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ImpresorasSaveOperationCompleted = AddressOf Me.OnSpycaNorias_ImpresorasSaveOperationCompleted
            End If
            ' The DataTable is serialized into the request along with iduser.
            Me.InvokeAsync("SpycaNorias_ImpresorasSave", New Object() {iduser, Datos}, Me.SpycaNorias_ImpresorasSaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_ImpresorasSaveOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler is attached; the results array carries just
            ' the Boolean.
            If (Not (Me.SpycaNorias_ImpresorasSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_ImpresorasSaveCompleted(Me, New SpycaNorias_ImpresorasSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ReimprimirOTs", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ReimprimirOTs(ByVal iduser As String, ByVal Datos As DataTable, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer) As Boolean
            ' EsDuplicado and idPrinterDestino are sent as typed values, in the position they hold
            ' in the array.
            Dim results() As Object = Me.Invoke("SpycaNorias_ReimprimirOTs", New Object() {iduser, Datos, EsDuplicado, idPrinterDestino})
            ' There is no mError here either; False is the only failure signal short of an
            ' exception.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ReimprimirOTsAsync(ByVal iduser As String, ByVal Datos As DataTable, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer)
            ' Forwards all four arguments unchanged and adds a Nothing userState.
            Me.SpycaNorias_ReimprimirOTsAsync(iduser, Datos, EsDuplicado, idPrinterDestino, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ReimprimirOTsAsync(ByVal iduser As String, ByVal Datos As DataTable, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer, ByVal userState As Object)
            ' The delegate is created on the first async call and reused afterwards.
            If (Me.SpycaNorias_ReimprimirOTsOperationCompleted Is Nothing) Then
                Me.SpycaNorias_ReimprimirOTsOperationCompleted = AddressOf Me.OnSpycaNorias_ReimprimirOTsOperationCompleted
            End If
            ' Same four-argument order as the blocking SpycaNorias_ReimprimirOTs.
            Me.InvokeAsync("SpycaNorias_ReimprimirOTs", New Object() {iduser, Datos, EsDuplicado, idPrinterDestino}, Me.SpycaNorias_ReimprimirOTsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_ReimprimirOTsOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the Boolean outcome is dropped.
            If (Not (Me.SpycaNorias_ReimprimirOTsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_ReimprimirOTsCompleted(Me, New SpycaNorias_ReimprimirOTsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_ReimprimirOT", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_ReimprimirOT(ByVal OT As String, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer) As Boolean
            ' Reprints a single OT: the argument is a String instead of a DataTable, and the other
            ' two values keep the same order as in SpycaNorias_ReimprimirOTs.
            Dim results() As Object = Me.Invoke("SpycaNorias_ReimprimirOT", New Object() {OT, EsDuplicado, idPrinterDestino})
            ' A missing Boolean converts to False; with no error parameter, only an exception can
            ' give more detail.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaNorias_ReimprimirOTAsync(ByVal OT As String, ByVal EsDuplicado As Boolean, ByVal idPrinterDestino As Integer)
            ' Forwards to the overload that takes a userState, passing Nothing.
            Me.SpycaNorias_ReimprimirOTAsync(OT, EsDuplicado, idPrinterDestino, Nothing)
        End Sub
        
    End Class
    
End Namespace
