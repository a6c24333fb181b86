' Client-side SOAP proxy calls for a set of remote operations: saving DataTables for permissions,
' users, form objects, configuration, pass control, bitmaps and RFC download definitions, running
' SAP RFC downloads, storing and locating bitmaps, and fetching a route DataSet. Each operation
' has three parts. A blocking function calls Invoke and casts the first result element. A pair of
' Async overloads starts InvokeAsync with a completion delegate cached in a field. A private
' handler turns the finished call into a typed Completed event. The operation name string passed
' to Invoke and InvokeAsync must equal the blocking function's own name, because the base protocol
' class finds that method's SOAP attribute (action, namespaces, wrapped literal style) by name.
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
        ''' Runs when an asynchronous SpycaAdmin_SetParam call finishes, with arg being the
        ''' InvokeCompletedEventArgs the base class built. The event is raised for success, failure
        ''' and cancellation alike, so subscribers must check Error and Cancelled before trusting
        ''' any result.
        ''' </summary>
        Private Sub OnSpycaAdmin_SetParamOperationCompleted(ByVal arg As Object)
            ' Reading the delegate field that VB keeps behind the event skips building event
            ' arguments when nobody subscribed. RaiseEvent on its own would also do nothing in
            ' that case.
            If (Not (Me.SpycaAdmin_SetParamCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes its callback the completion data typed as Object. CType
                ' recovers the InvokeCompletedEventArgs and would throw InvalidCastException for
                ' any other type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is forwarded unconverted, so the event-argument class
                ' decides how the value is read. UserState lets a subscriber match this completion
                ' to the call that started it.
                RaiseEvent SpycaAdmin_SetParamCompleted(Me, New SpycaAdmin_SetParamCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaPermisos_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaPermisos_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Invoke serializes the array by position into the wrapped request element, so the
            ' order iduser, Datos must stay aligned with this function's parameter list. A SOAP
            ' fault returned by the service surfaces here as a SoapException, and nothing is
            ' returned.
            Dim results() As Object = Me.Invoke("SpycaPermisos_Save", New Object() {iduser, Datos})
            ' Element 0 of the array is the operation's return value. If it came back empty,
            ' CType(Nothing, Boolean) yields False, so False alone does not prove the service
            ' refused the save.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaPermisos_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' With Nothing as userState the call carries no token, so CancelAsync cannot target it
            ' and handlers cannot tell overlapping SpycaPermisos_Save calls apart.
            Me.SpycaPermisos_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaPermisos_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created on the first async call of this operation on this proxy
            ' instance, then reused by every later call instead of being allocated again.
            If (Me.SpycaPermisos_SaveOperationCompleted Is Nothing) Then
                Me.SpycaPermisos_SaveOperationCompleted = AddressOf Me.OnSpycaPermisos_SaveOperationCompleted
            End If
            ' Returns immediately while the request runs in the background. Following the
            ' event-based async pattern, completion is posted through the synchronization context
            ' current when the call started, so a call made from a UI thread gets its Completed
            ' event on that thread.
            Me.InvokeAsync("SpycaPermisos_Save", New Object() {iduser, Datos}, Me.SpycaPermisos_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion path for SpycaPermisos_Save. The Boolean reply remains inside Results until
        ''' the event-argument class reads it.
        ''' </summary>
        Private Sub OnSpycaPermisos_SaveOperationCompleted(ByVal arg As Object)
            ' With no subscriber the finished call is dropped silently, including any Error it
            ' carried.
            If (Not (Me.SpycaPermisos_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is passed along together with Error, so a cancelled save reaches
                ' handlers as a completed event rather than being swallowed.
                RaiseEvent SpycaPermisos_SaveCompleted(Me, New SpycaPermisos_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAdmin_SAP_RFC_DownloadsSave", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdmin_SAP_RFC_DownloadsSave(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Same wrapped request as the other save calls, with the table for
            ' SpycaAdmin_SAP_RFC_DownloadsSave. The DataTable travels by XML serialization inside
            ' the SOAP body, so the service receives a serialized copy of the table.
            Dim results() As Object = Me.Invoke("SpycaAdmin_SAP_RFC_DownloadsSave", New Object() {iduser, Datos})
            ' The reply arrives in element 0. An empty element converts to False here in the same
            ' way as for the other Boolean saves.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadsSaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Delegates to the three-argument overload so that the cached callback and the
            ' InvokeAsync call exist in one place only.
            Me.SpycaAdmin_SAP_RFC_DownloadsSaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadsSaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The field stays Nothing until the first async DownloadsSave call, so the handler is
            ' bound lazily and only once.
            If (Me.SpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted Is Nothing) Then
                Me.SpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted = AddressOf Me.OnSpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted
            End If
            ' The argument array must list iduser and Datos in the same order as the blocking
            ' function. InvokeAsync reads the SOAP metadata of SpycaAdmin_SAP_RFC_DownloadsSave by
            ' that name, not of this Async method.
            Me.InvokeAsync("SpycaAdmin_SAP_RFC_DownloadsSave", New Object() {iduser, Datos}, Me.SpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaAdmin_SAP_RFC_DownloadsSave, built in the same way as the
        ''' other handlers.
        ''' </summary>
        Private Sub OnSpycaAdmin_SAP_RFC_DownloadsSaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAdmin_SAP_RFC_DownloadsSaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error is non-Nothing when the transport or the service failed. In that case
                ' Results should not be read for a value.
                RaiseEvent SpycaAdmin_SAP_RFC_DownloadsSaveCompleted(Me, New SpycaAdmin_SAP_RFC_DownloadsSaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAdmin_SAP_RFC_Download", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdmin_SAP_RFC_Download(ByVal iduser As String, ByVal RFC As String, ByVal TablaSAP As String, ByVal TablaSpyca As String, ByVal Test As Boolean, ByVal Aliases As String, ByVal NoActualizar As String, ByVal ParamIN As String, ByVal ValoresFijos As String, ByVal CondicionBorrado As String, ByVal TablaFilasAdicionales As String) As System.Data.DataSet
            ' Eleven values are sent strictly by position: iduser, RFC, TablaSAP, TablaSpyca,
            ' Test, Aliases, NoActualizar, ParamIN, ValoresFijos, CondicionBorrado,
            ' TablaFilasAdicionales. Swapping two String parameters compiles without complaint but
            ' sends each value under the wrong element. Test is the only non-string value and goes
            ' out as an XML boolean.
            Dim results() As Object = Me.Invoke("SpycaAdmin_SAP_RFC_Download", New Object() {iduser, RFC, TablaSAP, TablaSpyca, Test, Aliases, NoActualizar, ParamIN, ValoresFijos, CondicionBorrado, TablaFilasAdicionales})
            ' The reply is a DataSet reconstructed from the XML response, so changes made to it
            ' stay local. A missing value yields Nothing, which callers must handle before
            ' touching Tables.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadAsync(ByVal iduser As String, ByVal RFC As String, ByVal TablaSAP As String, ByVal TablaSpyca As String, ByVal Test As Boolean, ByVal Aliases As String, ByVal NoActualizar As String, ByVal ParamIN As String, ByVal ValoresFijos As String, ByVal CondicionBorrado As String, ByVal TablaFilasAdicionales As String)
            ' Forwards all eleven values unchanged and adds Nothing as userState. Any new
            ' parameter must be added to this overload, the one below and both argument arrays.
            Me.SpycaAdmin_SAP_RFC_DownloadAsync(iduser, RFC, TablaSAP, TablaSpyca, Test, Aliases, NoActualizar, ParamIN, ValoresFijos, CondicionBorrado, TablaFilasAdicionales, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadAsync(ByVal iduser As String, ByVal RFC As String, ByVal TablaSAP As String, ByVal TablaSpyca As String, ByVal Test As Boolean, ByVal Aliases As String, ByVal NoActualizar As String, ByVal ParamIN As String, ByVal ValoresFijos As String, ByVal CondicionBorrado As String, ByVal TablaFilasAdicionales As String, ByVal userState As Object)
            ' Lazily binds the completion handler for SpycaAdmin_SAP_RFC_Download, as the other
            ' operations do.
            If (Me.SpycaAdmin_SAP_RFC_DownloadOperationCompleted Is Nothing) Then
                Me.SpycaAdmin_SAP_RFC_DownloadOperationCompleted = AddressOf Me.OnSpycaAdmin_SAP_RFC_DownloadOperationCompleted
            End If
            ' Must list the same eleven values in the same order as the blocking call, because
            ' both are serialized against the SpycaAdmin_SAP_RFC_Download method signature.
            Me.InvokeAsync("SpycaAdmin_SAP_RFC_Download", New Object() {iduser, RFC, TablaSAP, TablaSpyca, Test, Aliases, NoActualizar, ParamIN, ValoresFijos, CondicionBorrado, TablaFilasAdicionales}, Me.SpycaAdmin_SAP_RFC_DownloadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the asynchronous download. The returned DataSet reaches
        ''' subscribers only through Results.
        ''' </summary>
        Private Sub OnSpycaAdmin_SAP_RFC_DownloadOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAdmin_SAP_RFC_DownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object passed to the twelve-argument overload, or Nothing when
                ' the shorter overload was used.
                RaiseEvent SpycaAdmin_SAP_RFC_DownloadCompleted(Me, New SpycaAdmin_SAP_RFC_DownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAdmin_SAP_RFC_DownloadByID", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdmin_SAP_RFC_DownloadByID(ByVal iduser As String, ByVal id_RFC As Integer) As Integer
            ' id_RFC is boxed into the Object array and written as an XML integer.
            Dim results() As Object = Me.Invoke("SpycaAdmin_SAP_RFC_DownloadByID", New Object() {iduser, id_RFC})
            ' The reply is cast to Integer. A missing value converts to 0 rather than raising an
            ' error, so 0 cannot be told apart from an empty reply.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadByIDAsync(ByVal iduser As String, ByVal id_RFC As Integer)
            ' Passes Nothing as userState, leaving the call untracked for CancelAsync.
            Me.SpycaAdmin_SAP_RFC_DownloadByIDAsync(iduser, id_RFC, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAdmin_SAP_RFC_DownloadByIDAsync(ByVal iduser As String, ByVal id_RFC As Integer, ByVal userState As Object)
            ' The cached handler for SpycaAdmin_SAP_RFC_DownloadByID is created at most once per
            ' proxy instance.
            If (Me.SpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted Is Nothing) Then
                Me.SpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted = AddressOf Me.OnSpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted
            End If
            ' Array order iduser, id_RFC matches the blocking function.
            Me.InvokeAsync("SpycaAdmin_SAP_RFC_DownloadByID", New Object() {iduser, id_RFC}, Me.SpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaAdmin_SAP_RFC_DownloadByID. The Integer result stays boxed
        ''' inside Results.
        ''' </summary>
        Private Sub OnSpycaAdmin_SAP_RFC_DownloadByIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAdmin_SAP_RFC_DownloadByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers read the count, or the error, from
                ' SpycaAdmin_SAP_RFC_DownloadByIDCompletedEventArgs.
                RaiseEvent SpycaAdmin_SAP_RFC_DownloadByIDCompleted(Me, New SpycaAdmin_SAP_RFC_DownloadByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaUsuarios_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaUsuarios_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the user table for SpycaUsuarios_Save. A Nothing Datos is still placed in the
            ' array and serialized as an absent or nil element rather than rejected on this side.
            Dim results() As Object = Me.Invoke("SpycaUsuarios_Save", New Object() {iduser, Datos})
            ' Boolean reply taken from element 0, with False also covering an empty reply.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaUsuarios_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Short overload that supplies Nothing for userState.
            Me.SpycaUsuarios_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaUsuarios_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Lazily caches the SpycaUsuarios_Save completion delegate.
            If (Me.SpycaUsuarios_SaveOperationCompleted Is Nothing) Then
                Me.SpycaUsuarios_SaveOperationCompleted = AddressOf Me.OnSpycaUsuarios_SaveOperationCompleted
            End If
            ' Uses the SpycaUsuarios_Save name so that the request is built from that function's
            ' SOAP attribute.
            Me.InvokeAsync("SpycaUsuarios_Save", New Object() {iduser, Datos}, Me.SpycaUsuarios_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaUsuarios_Save.
        ''' </summary>
        Private Sub OnSpycaUsuarios_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaUsuarios_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw results in SpycaUsuarios_SaveCompletedEventArgs for the event.
                RaiseEvent SpycaUsuarios_SaveCompleted(Me, New SpycaUsuarios_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaPermisosFormObjects_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaPermisosFormObjects_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Same two-value wrapped request as the other saves, addressed to
            ' SpycaPermisosFormObjects_Save.
            Dim results() As Object = Me.Invoke("SpycaPermisosFormObjects_Save", New Object() {iduser, Datos})
            ' Element 0 holds the Boolean outcome.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaPermisosFormObjects_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards to the overload that accepts a userState.
            Me.SpycaPermisosFormObjects_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaPermisosFormObjects_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate field for this operation is kept separate from the others, so each
            ' operation's completions reach only its own handler.
            If (Me.SpycaPermisosFormObjects_SaveOperationCompleted Is Nothing) Then
                Me.SpycaPermisosFormObjects_SaveOperationCompleted = AddressOf Me.OnSpycaPermisosFormObjects_SaveOperationCompleted
            End If
            ' Argument order iduser, Datos matches SpycaPermisosFormObjects_Save.
            Me.InvokeAsync("SpycaPermisosFormObjects_Save", New Object() {iduser, Datos}, Me.SpycaPermisosFormObjects_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaPermisosFormObjects_Save.
        ''' </summary>
        Private Sub OnSpycaPermisosFormObjects_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaPermisosFormObjects_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SpycaPermisosFormObjects_SaveCompleted with the results, error, cancel
                ' flag and userState.
                RaiseEvent SpycaPermisosFormObjects_SaveCompleted(Me, New SpycaPermisosFormObjects_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaAdminConfigSPT_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaAdminConfigSPT_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the DataTable to SpycaAdminConfigSPT_Save and blocks until the reply or a
            ' timeout exception.
            Dim results() As Object = Me.Invoke("SpycaAdminConfigSPT_Save", New Object() {iduser, Datos})
            ' Boolean result, with False returned for an empty reply as well.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaAdminConfigSPT_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Short overload with Nothing as userState.
            Me.SpycaAdminConfigSPT_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaAdminConfigSPT_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Binds the SpycaAdminConfigSPT_Save completion handler on first use.
            If (Me.SpycaAdminConfigSPT_SaveOperationCompleted Is Nothing) Then
                Me.SpycaAdminConfigSPT_SaveOperationCompleted = AddressOf Me.OnSpycaAdminConfigSPT_SaveOperationCompleted
            End If
            ' Starts the asynchronous SpycaAdminConfigSPT_Save call with the cached handler.
            Me.InvokeAsync("SpycaAdminConfigSPT_Save", New Object() {iduser, Datos}, Me.SpycaAdminConfigSPT_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaAdminConfigSPT_Save.
        ''' </summary>
        Private Sub OnSpycaAdminConfigSPT_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaAdminConfigSPT_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SpycaAdminConfigSPT_SaveCompleted with the unconverted Results array.
                RaiseEvent SpycaAdminConfigSPT_SaveCompleted(Me, New SpycaAdminConfigSPT_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaGestionControlPasoPerm_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaGestionControlPasoPerm_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Two-value request for SpycaGestionControlPasoPerm_Save.
            Dim results() As Object = Me.Invoke("SpycaGestionControlPasoPerm_Save", New Object() {iduser, Datos})
            ' Element 0 is the Boolean outcome.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaGestionControlPasoPerm_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Short overload with Nothing as userState.
            Me.SpycaGestionControlPasoPerm_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaGestionControlPasoPerm_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Caches the SpycaGestionControlPasoPerm_Save completion delegate on first use.
            If (Me.SpycaGestionControlPasoPerm_SaveOperationCompleted Is Nothing) Then
                Me.SpycaGestionControlPasoPerm_SaveOperationCompleted = AddressOf Me.OnSpycaGestionControlPasoPerm_SaveOperationCompleted
            End If
            ' Argument order matches the blocking SpycaGestionControlPasoPerm_Save.
            Me.InvokeAsync("SpycaGestionControlPasoPerm_Save", New Object() {iduser, Datos}, Me.SpycaGestionControlPasoPerm_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaGestionControlPasoPerm_Save.
        ''' </summary>
        Private Sub OnSpycaGestionControlPasoPerm_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaGestionControlPasoPerm_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event only when a subscriber exists.
                RaiseEvent SpycaGestionControlPasoPerm_SaveCompleted(Me, New SpycaGestionControlPasoPerm_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaBitMaps_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaBitMaps_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends the DataTable to SpycaBitMaps_Save. This is distinct from
            ' SpycaBitmaps_SetBitMap below, which takes a single id and string instead of a table.
            Dim results() As Object = Me.Invoke("SpycaBitMaps_Save", New Object() {iduser, Datos})
            ' Boolean result from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaBitMaps_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Short overload with Nothing as userState.
            Me.SpycaBitMaps_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaBitMaps_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The field name keeps the "BitMaps" capitalization, which differs from the "Bitmaps"
            ' operations that follow. Each name must match its own method exactly.
            If (Me.SpycaBitMaps_SaveOperationCompleted Is Nothing) Then
                Me.SpycaBitMaps_SaveOperationCompleted = AddressOf Me.OnSpycaBitMaps_SaveOperationCompleted
            End If
            ' Uses the SpycaBitMaps_Save name with its exact casing.
            Me.InvokeAsync("SpycaBitMaps_Save", New Object() {iduser, Datos}, Me.SpycaBitMaps_SaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaBitMaps_Save.
        ''' </summary>
        Private Sub OnSpycaBitMaps_SaveOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaBitMaps_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SpycaBitMaps_SaveCompleted with the finished call's data.
                RaiseEvent SpycaBitMaps_SaveCompleted(Me, New SpycaBitMaps_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaBitmaps_SetBitMap", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaBitmaps_SetBitMap(ByVal iduser As String, ByVal idBitMap As String, ByVal sBitMap As String) As Boolean
            ' Sends three strings by position: iduser, idBitMap, sBitMap. The sBitMap content goes
            ' into the SOAP body as text, so its length directly sets the request size.
            Dim results() As Object = Me.Invoke("SpycaBitmaps_SetBitMap", New Object() {iduser, idBitMap, sBitMap})
            ' Boolean outcome from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaBitmaps_SetBitMapAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal sBitMap As String)
            ' Passes the three strings on with Nothing as userState.
            Me.SpycaBitmaps_SetBitMapAsync(iduser, idBitMap, sBitMap, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaBitmaps_SetBitMapAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal sBitMap As String, ByVal userState As Object)
            ' Lazily binds the SpycaBitmaps_SetBitMap completion handler.
            If (Me.SpycaBitmaps_SetBitMapOperationCompleted Is Nothing) Then
                Me.SpycaBitmaps_SetBitMapOperationCompleted = AddressOf Me.OnSpycaBitmaps_SetBitMapOperationCompleted
            End If
            ' The three-value array must keep the order of the blocking SpycaBitmaps_SetBitMap.
            Me.InvokeAsync("SpycaBitmaps_SetBitMap", New Object() {iduser, idBitMap, sBitMap}, Me.SpycaBitmaps_SetBitMapOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaBitmaps_SetBitMap.
        ''' </summary>
        Private Sub OnSpycaBitmaps_SetBitMapOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaBitmaps_SetBitMapCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SpycaBitmaps_SetBitMapCompleted with the results and status.
                RaiseEvent SpycaBitmaps_SetBitMapCompleted(Me, New SpycaBitmaps_SetBitMapCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaBitmaps_GetURL", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaBitmaps_GetURL(ByVal iduser As String, ByVal idBitMap As String) As String
            ' Requests the string value for idBitMap, identified together with iduser.
            Dim results() As Object = Me.Invoke("SpycaBitmaps_GetURL", New Object() {iduser, idBitMap})
            ' CType to String returns Nothing when the reply is empty, so callers must check
            ' before using the text.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaBitmaps_GetURLAsync(ByVal iduser As String, ByVal idBitMap As String)
            ' Short overload with Nothing as userState.
            Me.SpycaBitmaps_GetURLAsync(iduser, idBitMap, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaBitmaps_GetURLAsync(ByVal iduser As String, ByVal idBitMap As String, ByVal userState As Object)
            ' Caches the SpycaBitmaps_GetURL completion delegate.
            If (Me.SpycaBitmaps_GetURLOperationCompleted Is Nothing) Then
                Me.SpycaBitmaps_GetURLOperationCompleted = AddressOf Me.OnSpycaBitmaps_GetURLOperationCompleted
            End If
            ' Argument order iduser, idBitMap matches the blocking call.
            Me.InvokeAsync("SpycaBitmaps_GetURL", New Object() {iduser, idBitMap}, Me.SpycaBitmaps_GetURLOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaBitmaps_GetURL.
        ''' </summary>
        Private Sub OnSpycaBitmaps_GetURLOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaBitmaps_GetURLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The string result stays in Results until SpycaBitmaps_GetURLCompletedEventArgs
                ' reads it.
                RaiseEvent SpycaBitmaps_GetURLCompleted(Me, New SpycaBitmaps_GetURLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaRutasSubRutas", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaRutasSubRutas() As System.Data.DataSet
            ' New Object(-1) {} declares an upper bound of -1, which gives an array of length 0,
            ' so the wrapped request element carries no parameters. Unlike every other call here,
            ' this one sends no iduser.
            Dim results() As Object = Me.Invoke("SpycaRutasSubRutas", New Object(-1) {})
            ' The route data comes back as a deserialized DataSet, or Nothing if the reply was
            ' empty.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SpycaRutasSubRutasAsync()
            ' The parameterless overload only adds Nothing as userState.
            Me.SpycaRutasSubRutasAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SpycaRutasSubRutasAsync(ByVal userState As Object)
            ' Binds the SpycaRutasSubRutas completion handler on the first async call.
            If (Me.SpycaRutasSubRutasOperationCompleted Is Nothing) Then
                Me.SpycaRutasSubRutasOperationCompleted = AddressOf Me.OnSpycaRutasSubRutasOperationCompleted
            End If
            ' Uses the same empty argument array as the blocking call.
            Me.InvokeAsync("SpycaRutasSubRutas", New Object(-1) {}, Me.SpycaRutasSubRutasOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for SpycaRutasSubRutas, following the same event pattern as the other
        ''' operations.
        ''' </summary>
        Private Sub OnSpycaRutasSubRutasOperationCompleted(ByVal arg As Object)
            If (Not (Me.SpycaRutasSubRutasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises SpycaRutasSubRutasCompleted, and the DataSet is reached through the event
                ' arguments.
                RaiseEvent SpycaRutasSubRutasCompleted(Me, New SpycaRutasSubRutasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace
