' Client-side wrappers for a set of SOAP operations on a remote web service, built on
' SoapHttpClientProtocol. Each operation has three entry points: a blocking function that calls
' Invoke and casts the first element of the reply array, an Async overload that passes Nothing as
' userState, and a full Async overload that lazily stores a completion delegate and calls
' InvokeAsync. When the asynchronous reply arrives, a private On...OperationCompleted handler
' repackages the base class's InvokeCompletedEventArgs into an operation-specific completed-event
' argument and raises the matching event. The only state the operations share is the per-operation
' completion delegate, created on first use and then reused.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SpycaWS
    
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The SOAP action URI and request/response namespaces must match the service contract
        ''' exactly. Literal use with Wrapped style places the arguments as child elements of an
        ''' element named after the operation, and the VB parameter names (OT, ojo) become those
        ''' element names, so renaming a parameter changes the XML sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/existeLente", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function existeLente(ByVal OT As String, ByVal ojo As String) As Boolean
            ' Invoke finds the method metadata by the name string, so it must equal this
            ' function's name. The array must list the arguments in declared order: element 0 is
            ' sent as OT and element 1 as ojo. A SOAP fault or transport error is thrown here as
            ' an exception, not returned.
            Dim results() As Object = Me.Invoke("existeLente", New Object() {OT, ojo})
            ' Element 0 of the reply array holds the operation's return value. VB converts a
            ' Nothing Object to False when casting to Boolean, so an empty reply reads as "not
            ' found" rather than failing.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so the completed event cannot
        ''' tell this call apart from other calls started the same way.
        ''' </summary>
        Public Overloads Sub existeLenteAsync(ByVal OT As String, ByVal ojo As String)
            Me.existeLenteAsync(OT, ojo, Nothing)
        End Sub
        
        Public Overloads Sub existeLenteAsync(ByVal OT As String, ByVal ojo As String, ByVal userState As Object)
            ' The delegate is created only on the first asynchronous call and reused afterwards,
            ' so every existeLente completion goes through the same handler below.
            If (Me.existeLenteOperationCompleted Is Nothing) Then
                Me.existeLenteOperationCompleted = AddressOf Me.OnexisteLenteOperationCompleted
            End If
            ' InvokeAsync returns at once, and the reply is later delivered to the stored
            ' delegate. userState travels with the call untouched, and is also the key the base
            ' class's CancelAsync uses to find the call.
            Me.InvokeAsync("existeLente", New Object() {OT, ojo}, Me.existeLenteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's InvokeCompletedEventArgs as a plain Object because the
        ''' SendOrPostCallback signature is untyped.
        ''' </summary>
        Private Sub OnexisteLenteOperationCompleted(ByVal arg As Object)
            ' existeLenteCompletedEvent is the hidden backing field VB creates for the
            ' existeLenteCompleted event. It is Nothing when no handler is attached, and in that
            ' case the result, including any error, is dropped without notice.
            If (Not (Me.existeLenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is forwarded together with Error, Cancelled and
                ' UserState. When Error is set or Cancelled is True, Results cannot be relied on,
                ' so handlers must check those first.
                RaiseEvent existeLenteCompleted(Me, New existeLenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding pattern as existeLente, but this operation takes only iduser and returns a
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/GetLastError", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetLastError(ByVal iduser As String) As String
            Dim results() As Object = Me.Invoke("GetLastError", New Object() {iduser})
            ' Casting Nothing to String gives Nothing, so callers must be ready for a null message
            ' and not only an empty one.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Starts GetLastError without a caller token, so the completed event's UserState is
        ''' Nothing.
        ''' </summary>
        Public Overloads Sub GetLastErrorAsync(ByVal iduser As String)
            Me.GetLastErrorAsync(iduser, Nothing)
        End Sub
        
        Public Overloads Sub GetLastErrorAsync(ByVal iduser As String, ByVal userState As Object)
            ' Lazy one-time creation of the delegate, as for the other operations. Without it
            ' InvokeAsync would receive Nothing and no completion would reach
            ' OnGetLastErrorOperationCompleted.
            If (Me.GetLastErrorOperationCompleted Is Nothing) Then
                Me.GetLastErrorOperationCompleted = AddressOf Me.OnGetLastErrorOperationCompleted
            End If
            Me.InvokeAsync("GetLastError", New Object() {iduser}, Me.GetLastErrorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped callback argument into the GetLastErrorCompleted event. Nothing is
        ''' raised when the event has no subscriber.
        ''' </summary>
        Private Sub OnGetLastErrorOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLastErrorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLastErrorCompleted(Me, New GetLastErrorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/HelloWorld", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld() As String
            ' New Object(-1) {} is a zero-length array, because HelloWorld takes no arguments.
            ' Invoke still needs an array and not Nothing, and the reply array still carries the
            ' string in element 0.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Parameterless start of HelloWorld, with Nothing as userState.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync()
            Me.HelloWorldAsync(Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal userState As Object)
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' The same empty argument array is sent asynchronously. The completion delegate stored
            ' on the first call is passed every time.
            Me.InvokeAsync("HelloWorld", New Object(-1) {}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the thread chosen by the base class's async operation tracking, so on
                ' a UI thread with a synchronization context the handler runs on that thread.
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/GetServerName", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServerName() As String
            ' No arguments are sent. Element 0 of the reply is cast to String and may be Nothing.
            Dim results() As Object = Me.Invoke("GetServerName", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetServerNameAsync()
            Me.GetServerNameAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetServerNameAsync(ByVal userState As Object)
            ' Without this one-time assignment the completed event would never fire for this
            ' operation.
            If (Me.GetServerNameOperationCompleted Is Nothing) Then
                Me.GetServerNameOperationCompleted = AddressOf Me.OnGetServerNameOperationCompleted
            End If
            ' Fire-and-return: the call completes later through OnGetServerNameOperationCompleted.
            Me.InvokeAsync("GetServerName", New Object(-1) {}, Me.GetServerNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServerNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServerNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Repackages the reply so subscribers receive it through
                ' GetServerNameCompletedEventArgs, whose Results array is the raw reply array.
                RaiseEvent GetServerNameCompleted(Me, New GetServerNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/GetServerBDName", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetServerBDName() As String
            ' Sends an empty request to the GetServerBDName operation and returns the string reply
            ' from element 0.
            Dim results() As Object = Me.Invoke("GetServerBDName", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetServerBDNameAsync()
            Me.GetServerBDNameAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetServerBDNameAsync(ByVal userState As Object)
            ' Creates the delegate on first use only, so repeated calls do not allocate a new
            ' delegate each time.
            If (Me.GetServerBDNameOperationCompleted Is Nothing) Then
                Me.GetServerBDNameOperationCompleted = AddressOf Me.OnGetServerBDNameOperationCompleted
            End If
            Me.InvokeAsync("GetServerBDName", New Object(-1) {}, Me.GetServerBDNameOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetServerBDNameOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetServerBDNameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only when a GetServerBDNameCompleted handler is attached. Errors reach
                ' the handler through Error, not as a thrown exception.
                RaiseEvent GetServerBDNameCompleted(Me, New GetServerBDNameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaGetHost_SAP", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGetHost_SAP(ByVal iduser As String) As String
            ' iduser is the single argument. Its element name on the wire is "iduser", taken from
            ' the parameter name.
            Dim results() As Object = Me.Invoke("SpycaGetHost_SAP", New Object() {iduser})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaGetHost_SAPAsync(ByVal iduser As String)
            Me.SpycaGetHost_SAPAsync(iduser, Nothing)
        End Sub
        
        Public Overloads Sub SpycaGetHost_SAPAsync(ByVal iduser As String, ByVal userState As Object)
            If (Me.SpycaGetHost_SAPOperationCompleted Is Nothing) Then
                Me.SpycaGetHost_SAPOperationCompleted = AddressOf Me.OnSpycaGetHost_SAPOperationCompleted
            End If
            ' The argument array must match the order of the synchronous call, here just iduser.
            Me.InvokeAsync("SpycaGetHost_SAP", New Object() {iduser}, Me.SpycaGetHost_SAPOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaGetHost_SAPOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGetHost_SAPCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive Error and Cancelled unchanged, so a failed lookup is
                ' reported through the event rather than thrown.
                RaiseEvent SpycaGetHost_SAPCompleted(Me, New SpycaGetHost_SAPCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaGetDataDB", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGetDataDB(ByVal iduser As String, ByVal sql As String) As System.Data.DataSet
            ' The reply is deserialized by the base class into a DataSet, and the cast only
            ' changes the static type. The sql text is sent as given, and any row limit or
            ' validation happens on the server side.
            Dim results() As Object = Me.Invoke("SpycaGetDataDB", New Object() {iduser, sql})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SpycaGetDataDBAsync(ByVal iduser As String, ByVal sql As String)
            Me.SpycaGetDataDBAsync(iduser, sql, Nothing)
        End Sub
        
        ''' <summary>
        ''' The full overload is the only one that sets up the completion path; the shorter overload
        ''' forwards to it with Nothing.
        ''' </summary>
        Public Overloads Sub SpycaGetDataDBAsync(ByVal iduser As String, ByVal sql As String, ByVal userState As Object)
            If (Me.SpycaGetDataDBOperationCompleted Is Nothing) Then
                Me.SpycaGetDataDBOperationCompleted = AddressOf Me.OnSpycaGetDataDBOperationCompleted
            End If
            ' Two arguments, iduser then sql. Swapping them would send the SQL text in the iduser
            ' element.
            Me.InvokeAsync("SpycaGetDataDB", New Object() {iduser, sql}, Me.SpycaGetDataDBOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaGetDataDBOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGetDataDBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call fails, Results may not hold a DataSet, so handlers must check
                ' Error before reading it.
                RaiseEvent SpycaGetDataDBCompleted(Me, New SpycaGetDataDBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaGetStructTableDB", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGetStructTableDB(ByVal iduser As String, ByVal Table As String) As String
            ' Returns the reply as a single string rather than a DataSet, even though it is a
            ' table lookup. For example, the call (user, "T") sends iduser=user and Table=T and
            ' returns element 0 of the reply.
            Dim results() As Object = Me.Invoke("SpycaGetStructTableDB", New Object() {iduser, Table})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaGetStructTableDBAsync(ByVal iduser As String, ByVal Table As String)
            Me.SpycaGetStructTableDBAsync(iduser, Table, Nothing)
        End Sub
        
        Public Overloads Sub SpycaGetStructTableDBAsync(ByVal iduser As String, ByVal Table As String, ByVal userState As Object)
            If (Me.SpycaGetStructTableDBOperationCompleted Is Nothing) Then
                Me.SpycaGetStructTableDBOperationCompleted = AddressOf Me.OnSpycaGetStructTableDBOperationCompleted
            End If
            ' Table is sent in the element named "Table", with the capital letter taken from the
            ' parameter name.
            Me.InvokeAsync("SpycaGetStructTableDB", New Object() {iduser, Table}, Me.SpycaGetStructTableDBOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaGetStructTableDBOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGetStructTableDBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the string reply only through the Results array carried by
                ' SpycaGetStructTableDBCompletedEventArgs.
                RaiseEvent SpycaGetStructTableDBCompleted(Me, New SpycaGetStructTableDBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaGetDataDBServer", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGetDataDBServer(ByVal iduser As String, ByVal sql As String, ByVal ServerName As String) As System.Data.DataSet
            ' Three arguments in this fixed order: iduser, sql, ServerName. The reply's element 0
            ' is cast to DataSet, and Nothing passes through the cast unchanged.
            Dim results() As Object = Me.Invoke("SpycaGetDataDBServer", New Object() {iduser, sql, ServerName})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SpycaGetDataDBServerAsync(ByVal iduser As String, ByVal sql As String, ByVal ServerName As String)
            ' Forwards all three arguments with Nothing as userState.
            Me.SpycaGetDataDBServerAsync(iduser, sql, ServerName, Nothing)
        End Sub
        
        Public Overloads Sub SpycaGetDataDBServerAsync(ByVal iduser As String, ByVal sql As String, ByVal ServerName As String, ByVal userState As Object)
            If (Me.SpycaGetDataDBServerOperationCompleted Is Nothing) Then
                Me.SpycaGetDataDBServerOperationCompleted = AddressOf Me.OnSpycaGetDataDBServerOperationCompleted
            End If
            ' The argument array repeats the synchronous order so the server receives the same
            ' element layout for both paths.
            Me.InvokeAsync("SpycaGetDataDBServer", New Object() {iduser, sql, ServerName}, Me.SpycaGetDataDBServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaGetDataDBServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGetDataDBServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Fires only with a subscriber attached. The DataSet is not extracted here; it
                ' stays inside Results.
                RaiseEvent SpycaGetDataDBServerCompleted(Me, New SpycaGetDataDBServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaGetServerActivity", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGetServerActivity(ByVal iduser As String, ByVal ServerName As String) As System.Data.DataSet
            ' Sends iduser and ServerName and returns the DataSet reply from element 0.
            Dim results() As Object = Me.Invoke("SpycaGetServerActivity", New Object() {iduser, ServerName})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SpycaGetServerActivityAsync(ByVal iduser As String, ByVal ServerName As String)
            Me.SpycaGetServerActivityAsync(iduser, ServerName, Nothing)
        End Sub
        
        Public Overloads Sub SpycaGetServerActivityAsync(ByVal iduser As String, ByVal ServerName As String, ByVal userState As Object)
            ' The delegate is stored once per proxy instance, so a new proxy instance starts with
            ' this field Nothing again.
            If (Me.SpycaGetServerActivityOperationCompleted Is Nothing) Then
                Me.SpycaGetServerActivityOperationCompleted = AddressOf Me.OnSpycaGetServerActivityOperationCompleted
            End If
            Me.InvokeAsync("SpycaGetServerActivity", New Object() {iduser, ServerName}, Me.SpycaGetServerActivityOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaGetServerActivityOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGetServerActivityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the caller's userState back so a handler can match concurrent activity
                ' requests to their server.
                RaiseEvent SpycaGetServerActivityCompleted(Me, New SpycaGetServerActivityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaKillProcess", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaKillProcess(ByVal iduser As String, ByVal idProcess As Integer) As Boolean
            ' idProcess is boxed into the Object array and serialized as an integer element. The
            ' Boolean result follows the same Nothing-to-False rule as existeLente.
            Dim results() As Object = Me.Invoke("SpycaKillProcess", New Object() {iduser, idProcess})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaKillProcessAsync(ByVal iduser As String, ByVal idProcess As Integer)
            Me.SpycaKillProcessAsync(iduser, idProcess, Nothing)
        End Sub
        
        Public Overloads Sub SpycaKillProcessAsync(ByVal iduser As String, ByVal idProcess As Integer, ByVal userState As Object)
            If (Me.SpycaKillProcessOperationCompleted Is Nothing) Then
                Me.SpycaKillProcessOperationCompleted = AddressOf Me.OnSpycaKillProcessOperationCompleted
            End If
            ' Runs the same operation without blocking. A failure shows up only in the completed
            ' event's Error, never as an exception from this call.
            Me.InvokeAsync("SpycaKillProcess", New Object() {iduser, idProcess}, Me.SpycaKillProcessOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaKillProcessOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaKillProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Without a subscriber the Boolean outcome of the asynchronous call is lost.
                RaiseEvent SpycaKillProcessCompleted(Me, New SpycaKillProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaUsrLogin", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaUsrLogin(ByVal idUser As String, ByVal pwd As String, ByRef UserName As String) As String
            ' UserName is passed in as a request value and also comes back as a second reply
            ' value. Invoke returns the return value at index 0 and ByRef parameters from index 1
            ' in declared order.
            Dim results() As Object = Me.Invoke("SpycaUsrLogin", New Object() {idUser, pwd, UserName})
            ' Writes the server's UserName back to the caller's variable. This is the only place
            ' the ByRef parameter is changed, and it happens after a successful Invoke, so a
            ' thrown fault leaves the caller's variable unchanged.
            UserName = CType(results(1),String)
            ' The function's own string result sits at index 0, ahead of the ByRef value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' In the asynchronous form UserName is ByVal, so the server's returned name cannot flow
        ''' back through the argument. It arrives only inside the completed event's Results array
        ''' alongside the return value.
        ''' </summary>
        Public Overloads Sub SpycaUsrLoginAsync(ByVal idUser As String, ByVal pwd As String, ByVal UserName As String)
            Me.SpycaUsrLoginAsync(idUser, pwd, UserName, Nothing)
        End Sub
        
        Public Overloads Sub SpycaUsrLoginAsync(ByVal idUser As String, ByVal pwd As String, ByVal UserName As String, ByVal userState As Object)
            If (Me.SpycaUsrLoginOperationCompleted Is Nothing) Then
                Me.SpycaUsrLoginOperationCompleted = AddressOf Me.OnSpycaUsrLoginOperationCompleted
            End If
            ' The same three values are sent as in the synchronous login, in the same order.
            Me.InvokeAsync("SpycaUsrLogin", New Object() {idUser, pwd, UserName}, Me.SpycaUsrLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaUsrLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaUsrLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded whole, so both the login result and the returned UserName
                ' remain available to the handler.
                RaiseEvent SpycaUsrLoginCompleted(Me, New SpycaUsrLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaUsrLoginExpireTime", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaUsrLoginExpireTime(ByVal idUser As String) As Integer
            Dim results() As Object = Me.Invoke("SpycaUsrLoginExpireTime", New Object() {idUser})
            ' Element 0 is cast to Integer. A Nothing value converts to 0 under VB conversion
            ' rules, which callers cannot tell apart from a real zero.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub SpycaUsrLoginExpireTimeAsync(ByVal idUser As String)
            Me.SpycaUsrLoginExpireTimeAsync(idUser, Nothing)
        End Sub
        
        Public Overloads Sub SpycaUsrLoginExpireTimeAsync(ByVal idUser As String, ByVal userState As Object)
            If (Me.SpycaUsrLoginExpireTimeOperationCompleted Is Nothing) Then
                Me.SpycaUsrLoginExpireTimeOperationCompleted = AddressOf Me.OnSpycaUsrLoginExpireTimeOperationCompleted
            End If
            ' Takes idUser only. The completion delegate is shared by every call of this operation
            ' on the instance.
            Me.InvokeAsync("SpycaUsrLoginExpireTime", New Object() {idUser}, Me.SpycaUsrLoginExpireTimeOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaUsrLoginExpireTimeOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaUsrLoginExpireTimeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The integer reply stays boxed inside Results until a handler reads it.
                RaiseEvent SpycaUsrLoginExpireTimeCompleted(Me, New SpycaUsrLoginExpireTimeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaAdmin_GetParam", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdmin_GetParam(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal DefaultValue As String) As String
            ' Seven arguments in this fixed order: iduser, idApp, centro, Celula, Seccion,
            ' Parametro, DefaultValue. DefaultValue is sent to the server, so any fallback to it
            ' when the parameter is absent is decided there, not in this method.
            Dim results() As Object = Me.Invoke("SpycaAdmin_GetParam", New Object() {iduser, idApp, centro, Celula, Seccion, Parametro, DefaultValue})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub SpycaAdmin_GetParamAsync(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal DefaultValue As String)
            ' Forwards all seven values and adds Nothing as userState.
            Me.SpycaAdmin_GetParamAsync(iduser, idApp, centro, Celula, Seccion, Parametro, DefaultValue, Nothing)
        End Sub
        
        Public Overloads Sub SpycaAdmin_GetParamAsync(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal DefaultValue As String, ByVal userState As Object)
            If (Me.SpycaAdmin_GetParamOperationCompleted Is Nothing) Then
                Me.SpycaAdmin_GetParamOperationCompleted = AddressOf Me.OnSpycaAdmin_GetParamOperationCompleted
            End If
            ' The argument array must keep the same seven-value order as the synchronous call, or
            ' values would land in the wrong elements.
            Me.InvokeAsync("SpycaAdmin_GetParam", New Object() {iduser, idApp, centro, Celula, Seccion, Parametro, DefaultValue}, Me.SpycaAdmin_GetParamOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaAdmin_GetParamOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAdmin_GetParamCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string reply is available only through Results after Error and Cancelled
                ' have been checked.
                RaiseEvent SpycaAdmin_GetParamCompleted(Me, New SpycaAdmin_GetParamCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("optics.example/SpycaWS/SpycaAdmin_SetParam", RequestNamespace:="optics.example/SpycaWS", ResponseNamespace:="optics.example/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdmin_SetParam(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal Valor As String) As Boolean
            ' Same key layout as SpycaAdmin_GetParam, with Valor in place of DefaultValue as the
            ' seventh element. Element 0 is cast to Boolean, and a Nothing reply reads as False.
            Dim results() As Object = Me.Invoke("SpycaAdmin_SetParam", New Object() {iduser, idApp, centro, Celula, Seccion, Parametro, Valor})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaAdmin_SetParamAsync(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal Valor As String)
            ' Short form of the asynchronous setter, with no caller token.
            Me.SpycaAdmin_SetParamAsync(iduser, idApp, centro, Celula, Seccion, Parametro, Valor, Nothing)
        End Sub
        
        Public Overloads Sub SpycaAdmin_SetParamAsync(ByVal iduser As String, ByVal idApp As Integer, ByVal centro As String, ByVal Celula As String, ByVal Seccion As String, ByVal Parametro As String, ByVal Valor As String, ByVal userState As Object)
            ' Points the stored completion delegate at OnSpycaAdmin_SetParamOperationCompleted the
            ' first time this overload runs.
            If (Me.SpycaAdmin_SetParamOperationCompleted Is Nothing) Then
                Me.SpycaAdmin_SetParamOperationCompleted = AddressOf Me.OnSpycaAdmin_SetParamOperationCompleted
            End If
            ' Sends the seven values without blocking, and the outcome is delivered through the
            ' stored delegate.
            Me.InvokeAsync("SpycaAdmin_SetParam", New Object() {iduser, idApp, centro, Celula, Seccion, Parametro, Valor}, Me.SpycaAdmin_SetParamOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
