' Client-side calls to a SOAP web service, each exposed both as a blocking function and as an
' event-based Async pair plus a private completion handler. The blocking function puts its
' arguments, in declaration order, into an object array and passes it to Invoke. Invoke sends them
' as one wrapped literal request element and returns an array whose slot 0 is the return value and
' whose later slots are ByRef values. The Async overloads store a callback delegate in a
' per-operation field the first time they run, then pass it to InvokeAsync. When the call
' finishes, that callback repackages the framework's InvokeCompletedEventArgs into an
' operation-specific event. No call order is required between operations; what they share on an
' instance is the cached delegates and the event subscriptions.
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
        Public Overloads Sub SpycaCompensaTrazerGetListaMonturasAsync()
            ' Passing Nothing as userState means the completed event arrives with UserState
            ' Nothing, so callers that start several of these at once cannot tell the completions
            ' apart by state.
            Me.SpycaCompensaTrazerGetListaMonturasAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazerGetListaMonturasAsync(ByVal userState As Object)
            ' The delegate is built only when the field is still empty, so every later async call
            ' of this operation reuses the same instance; clearing the field would just make the
            ' next call recreate it.
            If (Me.SpycaCompensaTrazerGetListaMonturasOperationCompleted Is Nothing) Then
                Me.SpycaCompensaTrazerGetListaMonturasOperationCompleted = AddressOf Me.OnSpycaCompensaTrazerGetListaMonturasOperationCompleted
            End If
            ' New Object(-1) {} has upper bound -1 and therefore zero elements, so the request
            ' carries no parameters; the cached delegate is called back once the response, a fault
            ' or a cancellation ends the call.
            Me.InvokeAsync("SpycaCompensaTrazerGetListaMonturas", New Object(-1) {}, Me.SpycaCompensaTrazerGetListaMonturasOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaCompensaTrazerGetListaMonturasOperationCompleted(ByVal arg As Object)
            ' Not binds looser than Is here, so this reads Not (handlers Is Nothing): the event is
            ' raised only when a handler is attached, and with no subscriber the outcome,
            ' including any error, is dropped without notice.
            If (Not (Me.SpycaCompensaTrazerGetListaMonturasCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs boxed as Object,
                ' which is why the cast is needed before its fields can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged, so
                ' subscribers should check Error and Cancelled before reading any result from the
                ' typed args.
                RaiseEvent SpycaCompensaTrazerGetListaMonturasCompleted(Me, New SpycaCompensaTrazerGetListaMonturasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaCompensaTrazer_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaCompensaTrazer_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Invoke blocks the calling thread until the reply arrives, and a SOAP fault comes
            ' back as a thrown exception rather than as False. The method name string must match
            ' this function's name, because the framework uses it to find the attribute that
            ' describes the message.
            Dim results() As Object = Me.Invoke("SpycaCompensaTrazer_Save", New Object() {iduser, Datos})
            ' Slot 0 holds the decoded return element; with Option Strict Off the CType conversion
            ' is checked only at run time.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Delegates to the three-argument overload with no userState; the same iduser and
            ' table are sent.
            Me.SpycaCompensaTrazer_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Same lazy caching as the other operations: one delegate per operation per instance,
            ' created on first async use.
            If (Me.SpycaCompensaTrazer_SaveOperationCompleted Is Nothing) Then
                Me.SpycaCompensaTrazer_SaveOperationCompleted = AddressOf Me.OnSpycaCompensaTrazer_SaveOperationCompleted
            End If
            ' The argument array must keep iduser before Datos, matching this operation's blocking
            ' signature, because the values are matched to message parts by position.
            Me.InvokeAsync("SpycaCompensaTrazer_Save", New Object() {iduser, Datos}, Me.SpycaCompensaTrazer_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaCompensaTrazer_SaveOperationCompleted(ByVal arg As Object)
            ' Raises the event only when at least one handler is attached; otherwise the boolean
            ' reply and any error are lost.
            If (Not (Me.SpycaCompensaTrazer_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args are built from the raw Results array, so the Boolean reply is at
                ' index 0 of what is passed in.
                RaiseEvent SpycaCompensaTrazer_SaveCompleted(Me, New SpycaCompensaTrazer_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaCompensaTrazer_Test", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaCompensaTrazer_Test(ByVal iduser As String, ByRef resultSerialized As String) As Boolean
            ' resultSerialized is a ByRef parameter, so its current value is sent to the service
            ' as input as well as being replaced by the reply.
            Dim results() As Object = Me.Invoke("SpycaCompensaTrazer_Test", New Object() {iduser, resultSerialized})
            ' Slot 1 is the first ByRef value in the reply and is written back into the caller's
            ' variable before returning. For example, results = {True, "abc"} leaves
            ' resultSerialized = "abc" and returns True.
            resultSerialized = CType(results(1),String)
            ' The Boolean is read only after the string has been copied back, so the caller sees
            ' both even when the return value is False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_TestAsync(ByVal iduser As String, ByVal resultSerialized As String)
            ' Unlike the blocking form, resultSerialized is ByVal here: the string the service
            ' returns is not written into the caller's variable and can only be reached through
            ' the completed event.
            Me.SpycaCompensaTrazer_TestAsync(iduser, resultSerialized, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_TestAsync(ByVal iduser As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' Each operation has its own delegate field and handler, so completions of different
            ' operations never share a callback.
            If (Me.SpycaCompensaTrazer_TestOperationCompleted Is Nothing) Then
                Me.SpycaCompensaTrazer_TestOperationCompleted = AddressOf Me.OnSpycaCompensaTrazer_TestOperationCompleted
            End If
            ' The caller's resultSerialized goes out as the second request part, just as in the
            ' blocking call.
            Me.InvokeAsync("SpycaCompensaTrazer_Test", New Object() {iduser, resultSerialized}, Me.SpycaCompensaTrazer_TestOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaCompensaTrazer_TestOperationCompleted(ByVal arg As Object)
            ' No handler attached means the returned string and Boolean from this asynchronous
            ' call are discarded.
            If (Not (Me.SpycaCompensaTrazer_TestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results carries both the Boolean at index 0 and the returned string
                ' at index 1 into the typed args.
                RaiseEvent SpycaCompensaTrazer_TestCompleted(Me, New SpycaCompensaTrazer_TestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaCompensaTrazer_AnyadeCompensacion", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaCompensaTrazer_AnyadeCompensacion(ByVal iduser As String, ByRef resultSerialized As String) As Boolean
            ' Sends iduser and the incoming value of resultSerialized, in that order, as the
            ' wrapped request parts.
            Dim results() As Object = Me.Invoke("SpycaCompensaTrazer_AnyadeCompensacion", New Object() {iduser, resultSerialized})
            ' The reply's second slot replaces the caller's string; if the service returns a
            ' different value, the caller's variable is overwritten with it.
            resultSerialized = CType(results(1),String)
            ' The Boolean return sits in slot 0 even though the string was read first; the order
            ' of these two lines does not change either value.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_AnyadeCompensacionAsync(ByVal iduser As String, ByVal resultSerialized As String)
            ' Forwards with a Nothing userState; the string argument is still sent as input.
            Me.SpycaCompensaTrazer_AnyadeCompensacionAsync(iduser, resultSerialized, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaCompensaTrazer_AnyadeCompensacionAsync(ByVal iduser As String, ByVal resultSerialized As String, ByVal userState As Object)
            ' Cached once per instance, so subscribing to the completed event must be done on the
            ' same instance that starts the call.
            If (Me.SpycaCompensaTrazer_AnyadeCompensacionOperationCompleted Is Nothing) Then
                Me.SpycaCompensaTrazer_AnyadeCompensacionOperationCompleted = AddressOf Me.OnSpycaCompensaTrazer_AnyadeCompensacionOperationCompleted
            End If
            ' As with the other ByVal async forms, the returned string only comes back inside the
            ' completed event's results, not through this parameter.
            Me.InvokeAsync("SpycaCompensaTrazer_AnyadeCompensacion", New Object() {iduser, resultSerialized}, Me.SpycaCompensaTrazer_AnyadeCompensacionOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaCompensaTrazer_AnyadeCompensacionOperationCompleted(ByVal arg As Object)
            ' The event is checked at completion time, so a handler attached after the call
            ' started but before it finished still receives the result.
            If (Not (Me.SpycaCompensaTrazer_AnyadeCompensacionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion fields are forwarded, so a cancelled call still raises the
                ' event with Cancelled set.
                RaiseEvent SpycaCompensaTrazer_AnyadeCompensacionCompleted(Me, New SpycaCompensaTrazer_AnyadeCompensacionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaOPCConversion_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaOPCConversion_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Passes the user id and the whole DataTable; the table is serialized into the request
            ' by the framework, so its schema and rows travel with the call.
            Dim results() As Object = Me.Invoke("SpycaOPCConversion_Save", New Object() {iduser, Datos})
            ' A True or False here is the service's own answer; transport or SOAP faults never
            ' reach this line because Invoke throws first.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCConversion_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Starts the same save without a userState; the outcome is only visible through the
            ' completed event.
            Me.SpycaOPCConversion_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCConversion_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created on first use and reused for every later async save of this
            ' operation on this instance.
            If (Me.SpycaOPCConversion_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOPCConversion_SaveOperationCompleted = AddressOf Me.OnSpycaOPCConversion_SaveOperationCompleted
            End If
            ' The table is handed to InvokeAsync by reference; changing it after this call but
            ' before it is serialized can affect what is sent.
            Me.InvokeAsync("SpycaOPCConversion_Save", New Object() {iduser, Datos}, Me.SpycaOPCConversion_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOPCConversion_SaveOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means an asynchronous save failure goes unreported.
            If (Not (Me.SpycaOPCConversion_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw results, so the Boolean outcome is read from them
                ' only when Error is not set.
                RaiseEvent SpycaOPCConversion_SaveCompleted(Me, New SpycaOPCConversion_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaOPCConversionHoyaStock_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaOPCConversionHoyaStock_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Same shape as the other table saves: user id first, then the table, then slot 0 of
            ' the reply as the Boolean outcome.
            Dim results() As Object = Me.Invoke("SpycaOPCConversionHoyaStock_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCConversionHoyaStock_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Uses the four-part overload with Nothing as userState.
            Me.SpycaOPCConversionHoyaStock_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCConversionHoyaStock_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Lazy creation keeps one delegate for this operation; other operations keep their own
            ' fields.
            If (Me.SpycaOPCConversionHoyaStock_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOPCConversionHoyaStock_SaveOperationCompleted = AddressOf Me.OnSpycaOPCConversionHoyaStock_SaveOperationCompleted
            End If
            ' The operation name string here must match the blocking function's name, since both
            ' map to the same message description.
            Me.InvokeAsync("SpycaOPCConversionHoyaStock_Save", New Object() {iduser, Datos}, Me.SpycaOPCConversionHoyaStock_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOPCConversionHoyaStock_SaveOperationCompleted(ByVal arg As Object)
            ' Only handlers attached to this operation's event are called; other operations'
            ' events are not raised.
            If (Not (Me.SpycaOPCConversionHoyaStock_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState reach the subscriber unchanged.
                RaiseEvent SpycaOPCConversionHoyaStock_SaveCompleted(Me, New SpycaOPCConversionHoyaStock_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaOPCDeshabilitados_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaOPCDeshabilitados_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the user id and table and returns the Boolean in slot 0; a fault raises an
            ' exception instead.
            Dim results() As Object = Me.Invoke("SpycaOPCDeshabilitados_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCDeshabilitados_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with Nothing as userState, so concurrent calls of this operation cannot be
            ' told apart by state.
            Me.SpycaOPCDeshabilitados_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCDeshabilitados_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The handler field is filled once; afterwards this check is always false for this
            ' instance.
            If (Me.SpycaOPCDeshabilitados_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOPCDeshabilitados_SaveOperationCompleted = AddressOf Me.OnSpycaOPCDeshabilitados_SaveOperationCompleted
            End If
            ' Argument order iduser, Datos matches the blocking call and must stay aligned with
            ' it.
            Me.InvokeAsync("SpycaOPCDeshabilitados_Save", New Object() {iduser, Datos}, Me.SpycaOPCDeshabilitados_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOPCDeshabilitados_SaveOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the result of this asynchronous save is silently discarded.
            If (Not (Me.SpycaOPCDeshabilitados_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args are built fresh for each completion from the framework's args.
                RaiseEvent SpycaOPCDeshabilitados_SaveCompleted(Me, New SpycaOPCDeshabilitados_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaOPCDeshabilitados_SaveAll", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaOPCDeshabilitados_SaveAll(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal centro As String) As Boolean
            ' Adds a third part, centro, after the table; the array order iduser, Datos, centro
            ' must match the parameter order of this function, because parts are matched by
            ' position.
            Dim results() As Object = Me.Invoke("SpycaOPCDeshabilitados_SaveAll", New Object() {iduser, Datos, centro})
            ' Slot 0 is the Boolean outcome; there are no ByRef parts, so the reply has no further
            ' slots to read.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCDeshabilitados_SaveAllAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal centro As String)
            ' Keeps the same three arguments and adds a Nothing userState as the fourth.
            Me.SpycaOPCDeshabilitados_SaveAllAsync(iduser, Datos, centro, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaOPCDeshabilitados_SaveAllAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal centro As String, ByVal userState As Object)
            ' The SaveAll operation has its own cached delegate, separate from the single Save
            ' above it.
            If (Me.SpycaOPCDeshabilitados_SaveAllOperationCompleted Is Nothing) Then
                Me.SpycaOPCDeshabilitados_SaveAllOperationCompleted = AddressOf Me.OnSpycaOPCDeshabilitados_SaveAllOperationCompleted
            End If
            ' centro is sent as the third element, exactly as in the blocking form.
            Me.InvokeAsync("SpycaOPCDeshabilitados_SaveAll", New Object() {iduser, Datos, centro}, Me.SpycaOPCDeshabilitados_SaveAllOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOPCDeshabilitados_SaveAllOperationCompleted(ByVal arg As Object)
            ' A handler must be attached before completion for the outcome to be seen.
            If (Not (Me.SpycaOPCDeshabilitados_SaveAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, including the Boolean at index 0, is passed into the
                ' typed args.
                RaiseEvent SpycaOPCDeshabilitados_SaveAllCompleted(Me, New SpycaOPCDeshabilitados_SaveAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaProv_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaProv_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The table is sent with the user id, and the reply's first slot is read as the
            ' Boolean outcome.
            Dim results() As Object = Me.Invoke("SpycaProv_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Same call with no userState; the result arrives only through the completed event.
            Me.SpycaProv_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created only once and then reused by every later async call.
            If (Me.SpycaProv_SaveOperationCompleted Is Nothing) Then
                Me.SpycaProv_SaveOperationCompleted = AddressOf Me.OnSpycaProv_SaveOperationCompleted
            End If
            ' Arguments go out in the same positional order as in the blocking version.
            Me.InvokeAsync("SpycaProv_Save", New Object() {iduser, Datos}, Me.SpycaProv_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaProv_SaveOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when nobody is subscribed, which also drops any error from
            ' the call.
            If (Not (Me.SpycaProv_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers receive the same four completion values the framework produced.
                RaiseEvent SpycaProv_SaveCompleted(Me, New SpycaProv_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaBR_Save", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaBR_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the user id and the table; the reply's slot 0 holds the Boolean outcome, and
            ' faults are thrown instead of returned.
            Dim results() As Object = Me.Invoke("SpycaBR_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaBR_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.SpycaBR_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaBR_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' First async call fills the cached delegate; later calls skip this branch.
            If (Me.SpycaBR_SaveOperationCompleted Is Nothing) Then
                Me.SpycaBR_SaveOperationCompleted = AddressOf Me.OnSpycaBR_SaveOperationCompleted
            End If
            ' The two arguments keep the blocking call's order.
            Me.InvokeAsync("SpycaBR_Save", New Object() {iduser, Datos}, Me.SpycaBR_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaBR_SaveOperationCompleted(ByVal arg As Object)
            ' The event is only raised when someone is subscribed.
            If (Not (Me.SpycaBR_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the raw results on to the subscriber.
                RaiseEvent SpycaBR_SaveCompleted(Me, New SpycaBR_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaProv_GetCode", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaProv_GetCode(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String) As String
            ' Proveedor is an Integer boxed into the object array and sent between the two string
            ' parts; the positions iduser, Proveedor, OT must match this signature.
            Dim results() As Object = Me.Invoke("SpycaProv_GetCode", New Object() {iduser, Proveedor, OT})
            ' The reply's slot 0 is converted to String at run time; this operation returns text
            ' rather than a Boolean flag.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_GetCodeAsync(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String)
            ' Forwards all three values plus a Nothing userState.
            Me.SpycaProv_GetCodeAsync(iduser, Proveedor, OT, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_GetCodeAsync(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String, ByVal userState As Object)
            ' Cached per instance like every other completion delegate in this class.
            If (Me.SpycaProv_GetCodeOperationCompleted Is Nothing) Then
                Me.SpycaProv_GetCodeOperationCompleted = AddressOf Me.OnSpycaProv_GetCodeOperationCompleted
            End If
            ' The boxed Integer and both strings are sent in the same order as the blocking form.
            Me.InvokeAsync("SpycaProv_GetCode", New Object() {iduser, Proveedor, OT}, Me.SpycaProv_GetCodeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaProv_GetCodeOperationCompleted(ByVal arg As Object)
            ' Without a handler the returned string from the asynchronous call is lost.
            If (Not (Me.SpycaProv_GetCodeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result stays at index 0 of the Results array carried into the typed
                ' args.
                RaiseEvent SpycaProv_GetCodeCompleted(Me, New SpycaProv_GetCodeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/SpycaProv_Received", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function SpycaProv_Received(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String, ByVal DiagnosticoOD As String, ByVal DiagnosticoOI As String, ByVal DefectoOD As String, ByVal DefectoOI As String) As String
            ' Seven parts are sent in declaration order; swapping any two of the four trailing
            ' strings here without changing the signature would send each value under the wrong
            ' part name.
            Dim results() As Object = Me.Invoke("SpycaProv_Received", New Object() {iduser, Proveedor, OT, DiagnosticoOD, DiagnosticoOI, DefectoOD, DefectoOI})
            ' Returns the reply's first slot as a String; there are no ByRef parts to read back.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_ReceivedAsync(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String, ByVal DiagnosticoOD As String, ByVal DiagnosticoOI As String, ByVal DefectoOD As String, ByVal DefectoOI As String)
            ' Passes all seven values on unchanged and adds Nothing as userState.
            Me.SpycaProv_ReceivedAsync(iduser, Proveedor, OT, DiagnosticoOD, DiagnosticoOI, DefectoOD, DefectoOI, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaProv_ReceivedAsync(ByVal iduser As String, ByVal Proveedor As Integer, ByVal OT As String, ByVal DiagnosticoOD As String, ByVal DiagnosticoOI As String, ByVal DefectoOD As String, ByVal DefectoOI As String, ByVal userState As Object)
            ' The delegate for this operation is created on first async use and reused afterwards.
            If (Me.SpycaProv_ReceivedOperationCompleted Is Nothing) Then
                Me.SpycaProv_ReceivedOperationCompleted = AddressOf Me.OnSpycaProv_ReceivedOperationCompleted
            End If
            ' The argument array must list the seven values in exactly the order of the blocking
            ' function's parameters.
            Me.InvokeAsync("SpycaProv_Received", New Object() {iduser, Proveedor, OT, DiagnosticoOD, DiagnosticoOI, DefectoOD, DefectoOI}, Me.SpycaProv_ReceivedOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaProv_ReceivedOperationCompleted(ByVal arg As Object)
            ' Only raises the event when a handler is attached; otherwise the reply is dropped.
            If (Not (Me.SpycaProv_ReceivedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the string reply inside the typed args, together with any error
                ' and the cancel flag.
                RaiseEvent SpycaProv_ReceivedCompleted(Me, New SpycaProv_ReceivedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("lenslab.example/SpycaWS/Spyca_OTFinalizada", RequestNamespace:="lenslab.example/SpycaWS", ResponseNamespace:="lenslab.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Function Spyca_OTFinalizada(ByVal iduser As String, ByVal OT As String) As String
            ' Sends the user id and OT, both strings, and reads back one string.
            Dim results() As Object = Me.Invoke("Spyca_OTFinalizada", New Object() {iduser, OT})
            ' Slot 0 holds the reply, converted to String at run time.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub Spyca_OTFinalizadaAsync(ByVal iduser As String, ByVal OT As String)
            ' Same call with Nothing as userState.
            Me.Spyca_OTFinalizadaAsync(iduser, OT, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub Spyca_OTFinalizadaAsync(ByVal iduser As String, ByVal OT As String, ByVal userState As Object)
            ' Last of the lazily cached delegates; like the others it lives for the life of the
            ' instance.
            If (Me.Spyca_OTFinalizadaOperationCompleted Is Nothing) Then
                Me.Spyca_OTFinalizadaOperationCompleted = AddressOf Me.OnSpyca_OTFinalizadaOperationCompleted
            End If
            ' The two string parts go out in the blocking call's order.
            Me.InvokeAsync("Spyca_OTFinalizada", New Object() {iduser, OT}, Me.Spyca_OTFinalizadaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpyca_OTFinalizadaOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means the string reply and any error are not seen by anyone.
            If (Not (Me.Spyca_OTFinalizadaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four completion values from the framework are forwarded as they are.
                RaiseEvent Spyca_OTFinalizadaCompleted(Me, New Spyca_OTFinalizadaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
