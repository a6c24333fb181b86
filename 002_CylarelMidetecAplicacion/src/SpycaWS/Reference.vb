' Acts as a client proxy for a SOAP web service. Each remote operation gets a blocking method that
' calls Invoke and casts the first returned value. It also gets a pair of Async overloads that
' start the same call through InvokeAsync and later raise a Completed event carrying a typed
' event-arguments object. Messages are document/literal and wrapped, in the service namespace, and
' DataTable and DataSet values travel as XML. The report classes (margins, boxes, values,
' captions, fonts and report boxes) are plain property bags that XmlSerializer maps to and from
' the service's XML types, all deriving from one base so they can be exchanged polymorphically.
' The completed-event-args classes keep the raw result array and hand out a result only after
' checking for an error or a cancellation.
Option Strict Off
Option Explicit On


Namespace SpycaWS
    
    Partial Public Class SpycaWS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The first argument is the SOAPAction header sent with the request. With Literal use and
        ''' the Wrapped style, iduser and Datos go out as child elements of a single element named
        ''' after the operation in the request namespace, and the reply is unwrapped the same way.
        ''' Changing either namespace string stops the messages from matching what the server
        ''' expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/TarjetasGarantiaAsignaciones_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TarjetasGarantiaAsignaciones_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Invoke blocks until the reply arrives and serializes the arguments in array order.
            ' It finds this method's SOAP metadata by the name string, so that string must stay
            ' identical to the method's own name. A SOAP fault or transport failure comes out here
            ' as an exception, not as a False result. Writing Datos as XML needs the DataTable to
            ' have a TableName.
            Dim results() As Object = Me.Invoke("TarjetasGarantiaAsignaciones_Save", New Object() {iduser, Datos})
            ' The operation's return value is element 0 of the array Invoke returns, and the
            ' explicit CType turns that Object into the declared Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so the completed event's UserState is Nothing and handlers
        ''' cannot tell overlapping calls apart by it.
        ''' </summary>
        Public Overloads Sub TarjetasGarantiaAsignaciones_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.TarjetasGarantiaAsignaciones_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub TarjetasGarantiaAsignaciones_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is created on first use and stored. Every later asynchronous
            ' call of this operation reuses it and so ends in the same completion handler.
            If (Me.TarjetasGarantiaAsignaciones_SaveOperationCompleted Is Nothing) Then
                Me.TarjetasGarantiaAsignaciones_SaveOperationCompleted = AddressOf Me.OnTarjetasGarantiaAsignaciones_SaveOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply or failure arrives, it calls the stored
            ' delegate with an InvokeCompletedEventArgs on the synchronization context captured
            ' when the call started, such as a UI thread. userState passes through unchanged so
            ' the caller can match replies to requests.
            Me.InvokeAsync("TarjetasGarantiaAsignaciones_Save", New Object() {iduser, Datos}, Me.TarjetasGarantiaAsignaciones_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnTarjetasGarantiaAsignaciones_SaveOperationCompleted(ByVal arg As Object)
            ' TarjetasGarantiaAsignaciones_SaveCompletedEvent is the hidden field Visual Basic
            ' creates behind the TarjetasGarantiaAsignaciones_SaveCompleted event. With no handler
            ' attached it is Nothing, and the reply, including any error, is dropped without
            ' notice.
            If (Not (Me.TarjetasGarantiaAsignaciones_SaveCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands this callback an InvokeCompletedEventArgs typed as Object, so
                ' the cast back succeeds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array, error, cancellation flag and user state are passed on
                ' untouched. A failed call is therefore not thrown here; it reaches the handler
                ' through the event args.
                RaiseEvent TarjetasGarantiaAsignaciones_SaveCompleted(Me, New TarjetasGarantiaAsignaciones_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same document/literal wrapped layout as the assignments save. Both operations
        ''' carry an iduser string and a DataTable, so the server tells them apart only by
        ''' SOAPAction and element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/TarjetasGarantiaBitMaps_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TarjetasGarantiaBitMaps_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Blocks until the reply arrives. The name string must match this method's name for
            ' Invoke to find its SOAP metadata, and the DataTable needs a TableName to be written
            ' as XML.
            Dim results() As Object = Me.Invoke("TarjetasGarantiaBitMaps_Save", New Object() {iduser, Datos})
            ' Element 0 of the reply is the server's Boolean outcome.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TarjetasGarantiaBitMaps_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState, as the other short Async overloads do.
            Me.TarjetasGarantiaBitMaps_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub TarjetasGarantiaBitMaps_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The completion delegate is created once per proxy instance and then reused.
            If (Me.TarjetasGarantiaBitMaps_SaveOperationCompleted Is Nothing) Then
                Me.TarjetasGarantiaBitMaps_SaveOperationCompleted = AddressOf Me.OnTarjetasGarantiaBitMaps_SaveOperationCompleted
            End If
            ' Sends the same request without blocking; completion arrives through
            ' OnTarjetasGarantiaBitMaps_SaveOperationCompleted.
            Me.InvokeAsync("TarjetasGarantiaBitMaps_Save", New Object() {iduser, Datos}, Me.TarjetasGarantiaBitMaps_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnTarjetasGarantiaBitMaps_SaveOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to TarjetasGarantiaBitMaps_SaveCompleted, the outcome of the
            ' call is discarded.
            If (Not (Me.TarjetasGarantiaBitMaps_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TarjetasGarantiaBitMaps_SaveCompleted(Me, New TarjetasGarantiaBitMaps_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The operation spells Bitmaps with a lower-case m, unlike TarjetasGarantiaBitMaps_Save.
        ''' The SOAPAction, the Invoke name string and the method name all use this exact spelling
        ''' and must stay in step.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/TarjetasGarantiaBitmaps_SetBitMap", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TarjetasGarantiaBitmaps_SetBitMap(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String, ByVal sBitMap As String) As Boolean
            ' The four strings go out as child elements in this order. sBitMap is typed String, so
            ' it is sent as element text rather than as base64-encoded bytes.
            Dim results() As Object = Me.Invoke("TarjetasGarantiaBitmaps_SetBitMap", New Object() {iduser, idBitMap, Idioma, sBitMap})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TarjetasGarantiaBitmaps_SetBitMapAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String, ByVal sBitMap As String)
            ' Short overload; userState is Nothing.
            Me.TarjetasGarantiaBitmaps_SetBitMapAsync(iduser, idBitMap, Idioma, sBitMap, Nothing)
        End Sub
        
        Public Overloads Sub TarjetasGarantiaBitmaps_SetBitMapAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String, ByVal sBitMap As String, ByVal userState As Object)
            ' Lazy creation of the shared completion delegate for this operation.
            If (Me.TarjetasGarantiaBitmaps_SetBitMapOperationCompleted Is Nothing) Then
                Me.TarjetasGarantiaBitmaps_SetBitMapOperationCompleted = AddressOf Me.OnTarjetasGarantiaBitmaps_SetBitMapOperationCompleted
            End If
            ' The same four arguments in the same order as the blocking call, followed by the
            ' callback and the caller's userState.
            Me.InvokeAsync("TarjetasGarantiaBitmaps_SetBitMap", New Object() {iduser, idBitMap, Idioma, sBitMap}, Me.TarjetasGarantiaBitmaps_SetBitMapOperationCompleted, userState)
        End Sub
        
        Private Sub OnTarjetasGarantiaBitmaps_SetBitMapOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing when no handler is attached; the result
            ' is then not delivered anywhere.
            If (Not (Me.TarjetasGarantiaBitmaps_SetBitMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the outcome in the operation's own event-args type so handlers can read
                ' it.
                RaiseEvent TarjetasGarantiaBitmaps_SetBitMapCompleted(Me, New TarjetasGarantiaBitmaps_SetBitMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the save operations, this one returns text rather than a success flag, taking the
        ''' same user, bitmap and language strings as SetBitMap apart from sBitMap.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/TarjetasGarantiaBitmaps_GetURL", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TarjetasGarantiaBitmaps_GetURL(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String) As String
            Dim results() As Object = Me.Invoke("TarjetasGarantiaBitmaps_GetURL", New Object() {iduser, idBitMap, Idioma})
            ' If the reply carries no value, element 0 is Nothing and CType passes Nothing through
            ' instead of throwing, so callers can receive Nothing as well as a URL string.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub TarjetasGarantiaBitmaps_GetURLAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String)
            ' Forwards with a Nothing userState.
            Me.TarjetasGarantiaBitmaps_GetURLAsync(iduser, idBitMap, Idioma, Nothing)
        End Sub
        
        Public Overloads Sub TarjetasGarantiaBitmaps_GetURLAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal Idioma As String, ByVal userState As Object)
            ' Lazy creation of the completion delegate, stored in a field so repeated calls reuse
            ' it.
            If (Me.TarjetasGarantiaBitmaps_GetURLOperationCompleted Is Nothing) Then
                Me.TarjetasGarantiaBitmaps_GetURLOperationCompleted = AddressOf Me.OnTarjetasGarantiaBitmaps_GetURLOperationCompleted
            End If
            ' The three arguments are sent in the same order as the blocking call.
            Me.InvokeAsync("TarjetasGarantiaBitmaps_GetURL", New Object() {iduser, idBitMap, Idioma}, Me.TarjetasGarantiaBitmaps_GetURLOperationCompleted, userState)
        End Sub
        
        Private Sub OnTarjetasGarantiaBitmaps_GetURLOperationCompleted(ByVal arg As Object)
            ' No subscriber means the URL fetched asynchronously is dropped.
            If (Not (Me.TarjetasGarantiaBitmaps_GetURLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TarjetasGarantiaBitmaps_GetURLCompleted(Me, New TarjetasGarantiaBitmaps_GetURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no parameters, so the wrapped request element it sends is empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_GetCGSs", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_GetCGSs() As System.Data.DataSet
            ' New Object(-1) {} builds a zero-length array, since an upper bound of -1 gives no
            ' elements. Invoke still needs an argument array when there is nothing to send.
            Dim results() As Object = Me.Invoke("SpycaNorias_GetCGSs", New Object(-1) {})
            ' The reply's DataSet is rebuilt from its XML, including its schema, and is element 0
            ' of the results.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SpycaNorias_GetCGSsAsync()
            ' Forwards with a Nothing userState.
            Me.SpycaNorias_GetCGSsAsync(Nothing)
        End Sub
        
        Public Overloads Sub SpycaNorias_GetCGSsAsync(ByVal userState As Object)
            ' The completion delegate is built on the first asynchronous call and kept for later
            ' ones.
            If (Me.SpycaNorias_GetCGSsOperationCompleted Is Nothing) Then
                Me.SpycaNorias_GetCGSsOperationCompleted = AddressOf Me.OnSpycaNorias_GetCGSsOperationCompleted
            End If
            ' The asynchronous form sends the same empty argument array.
            Me.InvokeAsync("SpycaNorias_GetCGSs", New Object(-1) {}, Me.SpycaNorias_GetCGSsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_GetCGSsOperationCompleted(ByVal arg As Object)
            ' Without a SpycaNorias_GetCGSsCompleted subscriber the returned DataSet is discarded.
            If (Not (Me.SpycaNorias_GetCGSsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_GetCGSsCompleted(Me, New SpycaNorias_GetCGSsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Has the same shape as SpycaNorias_GetCGSs: no arguments and a DataSet back, under its
        ''' own SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_GetModosNoria", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_GetModosNoria() As System.Data.DataSet
            ' An empty argument array again; the name string must match this method's name.
            Dim results() As Object = Me.Invoke("SpycaNorias_GetModosNoria", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SpycaNorias_GetModosNoriaAsync()
            ' Forwards with a Nothing userState.
            Me.SpycaNorias_GetModosNoriaAsync(Nothing)
        End Sub
        
        Public Overloads Sub SpycaNorias_GetModosNoriaAsync(ByVal userState As Object)
            ' Lazy creation of the shared completion delegate.
            If (Me.SpycaNorias_GetModosNoriaOperationCompleted Is Nothing) Then
                Me.SpycaNorias_GetModosNoriaOperationCompleted = AddressOf Me.OnSpycaNorias_GetModosNoriaOperationCompleted
            End If
            ' Starts the call without blocking; the result comes back through
            ' OnSpycaNorias_GetModosNoriaOperationCompleted.
            Me.InvokeAsync("SpycaNorias_GetModosNoria", New Object(-1) {}, Me.SpycaNorias_GetModosNoriaOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_GetModosNoriaOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing until a handler is attached; until then
            ' completions are ignored.
            If (Not (Me.SpycaNorias_GetModosNoriaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_GetModosNoriaCompleted(Me, New SpycaNorias_GetModosNoriaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Saves a DataTable on behalf of iduser, with the same argument shape as the two
        ''' TarjetasGarantia saves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaNorias_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaNorias_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Blocks for the reply. Faults surface as exceptions, and the DataTable needs a
            ' TableName to be written as XML.
            Dim results() As Object = Me.Invoke("SpycaNorias_Save", New Object() {iduser, Datos})
            ' Element 0 carries the server's Boolean outcome.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaNorias_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.SpycaNorias_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub SpycaNorias_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Creates the completion delegate once and reuses it.
            If (Me.SpycaNorias_SaveOperationCompleted Is Nothing) Then
                Me.SpycaNorias_SaveOperationCompleted = AddressOf Me.OnSpycaNorias_SaveOperationCompleted
            End If
            ' The asynchronous form sends the same two arguments in the same order.
            Me.InvokeAsync("SpycaNorias_Save", New Object() {iduser, Datos}, Me.SpycaNorias_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaNorias_SaveOperationCompleted(ByVal arg As Object)
            ' Handlers attached to SpycaNorias_SaveCompleted are the only way an asynchronous save
            ' reports success, failure or cancellation.
            If (Not (Me.SpycaNorias_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaNorias_SaveCompleted(Me, New SpycaNorias_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows re-declares the base class's protected CancelAsync as Public. Callers can then
        ''' cancel a pending Async call by the userState object they passed when starting it. A
        ''' cancelled call still completes with Cancelled set, and reading its Result then throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing is rejected here, before the Uri constructor can throw on it.
                Return false
            End If
            ' The Uri constructor throws UriFormatException for relative or malformed text, and
            ' that exception leaves this function instead of turning into False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port or, when none is written, the scheme default (80 for http,
            ' 443 for https), both below 1024. OrdinalIgnoreCase makes LOCALHOST and localhost
            ' compare equal.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' An empty base type whose XmlInclude list names each of the six report classes. This lets
    ''' XmlSerializer recognize them wherever a member or parameter is typed as clsReportBase,
    ''' writing an xsi:type attribute to tell them apart. A new derived report class must be added
    ''' to this list to be exchanged that way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsCaption)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsFont)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsValue)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsBox)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsMargen)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(clsReportBox))>  _
    Public Class clsReportBase
    End Class
    
    ''' <summary>
    ''' Holds four margins as Doubles that default to 0. XmlSerializer writes the public read/write
    ''' properties as child elements in declaration order and always emits value-type members, so an
    ''' unset margin is sent as 0 rather than left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsMargen
        Inherits clsReportBase
        
        ''' <summary>
        ''' This backing field and the other three are only stored and returned by their properties;
        ''' no range check happens, so negative or NaN values pass through.
        ''' </summary>
        Private leftField As Double
        
        Private topField As Double
        
        Private rightField As Double
        
        Private bottomField As Double
        
        Public Property Left() As Double
            Get
                Return Me.leftField
            End Get
            Set
                Me.leftField = value
            End Set
        End Property
        
        Public Property Top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
            End Set
        End Property
        
        Public Property Right() As Double
            Get
                Return Me.rightField
            End Get
            Set
                Me.rightField = value
            End Set
        End Property
        
        Public Property Bottom() As Double
            Get
                Return Me.bottomField
            End Get
            Set
                Me.bottomField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a rectangle by Left, Top, Width and Height rather than by four edge distances as
    ''' clsMargen does. Nothing here forces Width or Height to be positive.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsBox
        Inherits clsReportBase
        
        ''' <summary>
        ''' These backing fields default to 0, and a missing element in incoming XML leaves them at
        ''' 0.
        ''' </summary>
        Private leftField As Double
        
        Private topField As Double
        
        Private widthField As Double
        
        Private heightField As Double
        
        Public Property Left() As Double
            Get
                Return Me.leftField
            End Get
            Set
                Me.leftField = value
            End Set
        End Property
        
        Public Property Top() As Double
            Get
                Return Me.topField
            End Get
            Set
                Me.topField = value
            End Set
        End Property
        
        Public Property Width() As Double
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        Public Property Height() As Double
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Describes a value drawn in a report: its label, text, type, digits, color, alignment, size,
    ''' orientation, percentages, fit, visibility, side and an optional nested clsFont. Color,
    ''' Digits, AlignX and AlignY are Long, so they serialize as 64-bit xs:long numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsValue
        Inherits clsReportBase
        
        ''' <summary>
        ''' All Boolean fields here default to False, so Clipping, FitToWidth and Visible read False
        ''' unless set or present in the XML.
        ''' </summary>
        Private clippingField As Boolean
        
        Private labelField As String
        
        ''' <summary>
        ''' Color is held as a single Long number; this class does no splitting into components.
        ''' </summary>
        Private colorField As Long
        
        ''' <summary>
        ''' Value and Type are free strings; no conversion or check is applied when they are set.
        ''' </summary>
        Private valueField As String
        
        Private typeField As String
        
        Private digitsField As Long
        
        Private alignXField As Long
        
        Private alignYField As Long
        
        Private widthField As Double
        
        Private heightField As Double
        
        Private orientacionField As Double
        
        Private hPercentField As Double
        
        Private vPercentField As Double
        
        Private fitToWidthField As Boolean
        
        Private visibleField As Boolean
        
        Private sideField As String
        
        ''' <summary>
        ''' Font is Nothing until assigned, and XmlSerializer then omits the element entirely rather
        ''' than writing an empty font.
        ''' </summary>
        Private fontField As clsFont
        
        Public Property Clipping() As Boolean
            Get
                Return Me.clippingField
            End Get
            Set
                Me.clippingField = value
            End Set
        End Property
        
        Public Property Label() As String
            Get
                Return Me.labelField
            End Get
            Set
                Me.labelField = value
            End Set
        End Property
        
        Public Property Color() As Long
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
        
        Public Property Value() As String
            Get
                Return Me.valueField
            End Get
            Set
                Me.valueField = value
            End Set
        End Property
        
        Public Property Type() As String
            Get
                Return Me.typeField
            End Get
            Set
                Me.typeField = value
            End Set
        End Property
        
        Public Property Digits() As Long
            Get
                Return Me.digitsField
            End Get
            Set
                Me.digitsField = value
            End Set
        End Property
        
        Public Property AlignX() As Long
            Get
                Return Me.alignXField
            End Get
            Set
                Me.alignXField = value
            End Set
        End Property
        
        Public Property AlignY() As Long
            Get
                Return Me.alignYField
            End Get
            Set
                Me.alignYField = value
            End Set
        End Property
        
        Public Property Width() As Double
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        Public Property Height() As Double
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        Public Property Orientacion() As Double
            Get
                Return Me.orientacionField
            End Get
            Set
                Me.orientacionField = value
            End Set
        End Property
        
        Public Property HPercent() As Double
            Get
                Return Me.hPercentField
            End Get
            Set
                Me.hPercentField = value
            End Set
        End Property
        
        Public Property VPercent() As Double
            Get
                Return Me.vPercentField
            End Get
            Set
                Me.vPercentField = value
            End Set
        End Property
        
        Public Property FitToWidth() As Boolean
            Get
                Return Me.fitToWidthField
            End Get
            Set
                Me.fitToWidthField = value
            End Set
        End Property
        
        Public Property Visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        Public Property Side() As String
            Get
                Return Me.sideField
            End Get
            Set
                Me.sideField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored reference itself, so changes made through it affect this clsValue.
        ''' </summary>
        Public Property Font() As clsFont
            Get
                Return Me.fontField
            End Get
            Set
                Me.fontField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a font only as the single string sFont, which this class stores unchanged without
    ''' parsing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsFont
        Inherits clsReportBase
        
        Private sFontField As String
        
        Public Property sFont() As String
            Get
                Return Me.sFontField
            End Get
            Set
                Me.sFontField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Caption text with the same alignment, size, orientation, percentage, fit, visibility and
    ''' font properties as clsValue, but without Clipping, Label, Color, Value, Type, Digits or
    ''' Side.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsCaption
        Inherits clsReportBase
        
        ''' <summary>
        ''' Text is Nothing by default and is then omitted from the XML.
        ''' </summary>
        Private textField As String
        
        Private alignXField As Long
        
        Private alignYField As Long
        
        Private widthField As Double
        
        Private heightField As Double
        
        Private orientacionField As Double
        
        Private hPercentField As Double
        
        Private vPercentField As Double
        
        Private fitToWidthField As Boolean
        
        ''' <summary>
        ''' Visible defaults to False like every Boolean here, so a caption read from XML that lacks
        ''' this element comes back with Visible set to False.
        ''' </summary>
        Private visibleField As Boolean
        
        ''' <summary>
        ''' The nested font reference is Nothing until assigned.
        ''' </summary>
        Private fontField As clsFont
        
        Public Property Text() As String
            Get
                Return Me.textField
            End Get
            Set
                Me.textField = value
            End Set
        End Property
        
        Public Property AlignX() As Long
            Get
                Return Me.alignXField
            End Get
            Set
                Me.alignXField = value
            End Set
        End Property
        
        Public Property AlignY() As Long
            Get
                Return Me.alignYField
            End Get
            Set
                Me.alignYField = value
            End Set
        End Property
        
        Public Property Width() As Double
            Get
                Return Me.widthField
            End Get
            Set
                Me.widthField = value
            End Set
        End Property
        
        Public Property Height() As Double
            Get
                Return Me.heightField
            End Get
            Set
                Me.heightField = value
            End Set
        End Property
        
        Public Property Orientacion() As Double
            Get
                Return Me.orientacionField
            End Get
            Set
                Me.orientacionField = value
            End Set
        End Property
        
        Public Property HPercent() As Double
            Get
                Return Me.hPercentField
            End Get
            Set
                Me.hPercentField = value
            End Set
        End Property
        
        Public Property VPercent() As Double
            Get
                Return Me.vPercentField
            End Get
            Set
                Me.vPercentField = value
            End Set
        End Property
        
        Public Property FitToWidth() As Boolean
            Get
                Return Me.fitToWidthField
            End Get
            Set
                Me.fitToWidthField = value
            End Set
        End Property
        
        Public Property Visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        Public Property Font() As clsFont
            Get
                Return Me.fontField
            End Get
            Set
                Me.fontField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The top-level report element, combining frame, fill, edge, clipping, name and visibility
    ''' settings with four nested objects. These are a clsCaption, a clsValue exposed as Valor, a
    ''' clsBox exposed as Extend and a clsMargen exposed as Margin. Each nested object is Nothing
    ''' until assigned and is omitted from the XML while Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.5476"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="Cylarel.es/SpycaWS")>  _
    Public Class clsReportBox
        Inherits clsReportBase
        
        ''' <summary>
        ''' Frame is a Double while FrameColor, Color and Edge are Long, so they serialize as
        ''' different XML number types.
        ''' </summary>
        Private frameField As Double
        
        Private frameColorField As Long
        
        Private filledField As Boolean
        
        Private colorField As Long
        
        Private edgeField As Long
        
        Private clippingField As Boolean
        
        Private nameField As String
        
        Private visibleField As Boolean
        
        ''' <summary>
        ''' OnlyIfValue is stored as a plain string; this class attaches no logic to it.
        ''' </summary>
        Private onlyIfValueField As String
        
        ''' <summary>
        ''' The four nested references may point at instances shared between boxes. XmlSerializer
        ''' writes each occurrence as a separate copy, so that sharing is lost after a round trip.
        ''' </summary>
        Private captionField As clsCaption
        
        Private valorField As clsValue
        
        Private extendField As clsBox
        
        Private marginField As clsMargen
        
        Public Property Frame() As Double
            Get
                Return Me.frameField
            End Get
            Set
                Me.frameField = value
            End Set
        End Property
        
        Public Property FrameColor() As Long
            Get
                Return Me.frameColorField
            End Get
            Set
                Me.frameColorField = value
            End Set
        End Property
        
        Public Property Filled() As Boolean
            Get
                Return Me.filledField
            End Get
            Set
                Me.filledField = value
            End Set
        End Property
        
        Public Property Color() As Long
            Get
                Return Me.colorField
            End Get
            Set
                Me.colorField = value
            End Set
        End Property
        
        Public Property Edge() As Long
            Get
                Return Me.edgeField
            End Get
            Set
                Me.edgeField = value
            End Set
        End Property
        
        Public Property Clipping() As Boolean
            Get
                Return Me.clippingField
            End Get
            Set
                Me.clippingField = value
            End Set
        End Property
        
        Public Property Name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        Public Property Visible() As Boolean
            Get
                Return Me.visibleField
            End Get
            Set
                Me.visibleField = value
            End Set
        End Property
        
        Public Property OnlyIfValue() As String
            Get
                Return Me.onlyIfValueField
            End Get
            Set
                Me.onlyIfValueField = value
            End Set
        End Property
        
        Public Property Caption() As clsCaption
            Get
                Return Me.captionField
            End Get
            Set
                Me.captionField = value
            End Set
        End Property
        
        Public Property Valor() As clsValue
            Get
                Return Me.valorField
            End Get
            Set
                Me.valorField = value
            End Set
        End Property
        
        Public Property Extend() As clsBox
            Get
                Return Me.extendField
            End Get
            Set
                Me.extendField = value
            End Set
        End Property
        
        Public Property Margin() As clsMargen
            Get
                Return Me.marginField
            End Get
            Set
                Me.marginField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds the results array of a finished asynchronous call whose reply is a String. The Friend
    ''' constructor limits creation to code in this assembly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SpycaOMA_GetOMAFiltradoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw array taken from InvokeCompletedEventArgs.Results; element 0 is the return
        ''' value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, cancellation flag and user state that Result
            ' checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error if
                ' the call failed, and otherwise an InvalidOperationException if it was cancelled.
                ' Result therefore yields a value only for a successful call.
                Me.RaiseExceptionIfNecessary
                ' A String cast of element 0, reached only after the error and cancellation
                ' checks.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Follows the same pattern as the class above, but exposes a Boolean result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SpycaOMA_SaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array is kept as received; Result reads element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for a failed or cancelled call before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' A Boolean cast of element 0, reached only when the call succeeded.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Another Boolean-result event-args class, following the same pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SpycaOMA_VCA_SaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The exception, cancellation flag and user state go to the base class; the results
            ' stay here.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' The error or cancellation check comes first, so a failed call never yields False
                ' by mistake.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' A Boolean-result event-args class with the same checks before reading element 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws TargetInvocationException on error or InvalidOperationException on
                ' cancellation.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The last Boolean-result event-args class, built the same way as those above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SpycaOMA2Spyca_SaveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Only the results array is stored here; the other arguments go to
            ' AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' Result is readable only after a successful call, because this check throws
                ' otherwise.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the Boolean the server returned.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
