' Calls a remote SOAP web service over HTTP from the client side. Each remote operation has a
' blocking function, two async overloads and, for most operations, a private completion handler.
' The blocking function packs its arguments into an object array, passes it to the base class
' Invoke, and casts the first returned element to the declared result type. The async overloads
' cache a callback delegate on first use and start InvokeAsync. When the base class finishes, the
' handler wraps its InvokeCompletedEventArgs in an operation-specific args object and raises the
' matching event. Each operation name string, its SOAP action attribute and the order of its
' argument array must stay in step with that method's own name and parameter list.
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
        ''' The first attribute argument becomes the SOAPAction header of the request.
        ''' Wrapped/Literal means the body is one element named after the operation, in the request
        ''' namespace, with one child per parameter named after that parameter. Renaming a parameter
        ''' therefore changes the XML the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_Save(ByVal iduser As String, ByVal idMachine As Integer, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable) As Boolean
            ' Invoke uses reflection to find the method on this class whose name matches the
            ' string, so the string must equal the function name. Element i of the array is
            ' serialized as parameter i, so the array order must match the signature. A server
            ' fault comes back as an exception thrown here, not as False.
            Dim results() As Object = Me.Invoke("SpycaOMA_Save", New Object() {iduser, idMachine, EtiquetasValidas, EtiquetasEliminadas})
            ' The returned array holds the return value first, followed by any out parameters. The
            ' operation has no out parameters, so element 0 is the only result.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as userState means the completion event carries no caller token. Callers
        ''' with overlapping calls to this operation need the five-argument overload to tell the
        ''' results apart.
        ''' </summary>
        Public Overloads Sub SpycaOMA_SaveAsync(ByVal iduser As String, ByVal idMachine As Integer, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable)
            Me.SpycaOMA_SaveAsync(iduser, idMachine, EtiquetasValidas, EtiquetasEliminadas, Nothing)
        End Sub
        
        Public Overloads Sub SpycaOMA_SaveAsync(ByVal iduser As String, ByVal idMachine As Integer, ByVal EtiquetasValidas As System.Data.DataTable, ByVal EtiquetasEliminadas As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created on the first async call and then reused for every later
            ' call. Each completion therefore goes through the same handler instance, with no new
            ' allocation per call.
            If (Me.SpycaOMA_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOMA_SaveOperationCompleted = AddressOf Me.OnSpycaOMA_SaveOperationCompleted
            End If
            ' InvokeAsync returns at once, and the server's answer arrives later through the
            ' cached callback. userState is handed back untouched in the completion args. The
            ' argument array follows the same order rule as the blocking call.
            Me.InvokeAsync("SpycaOMA_Save", New Object() {iduser, idMachine, EtiquetasValidas, EtiquetasEliminadas}, Me.SpycaOMA_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_SaveOperationCompleted(ByVal arg As Object)
            ' The hidden backing field of a VB event is named after the event with an "Event"
            ' suffix. Checking it skips building the args object when no handler is attached. In
            ' that case the result and any error are dropped silently.
            If (Not (Me.SpycaOMA_SaveCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast from Object is exact.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args. A caller
                ' reading the result of a failed or cancelled call finds the failure through Error
                ' or Cancelled, not through a return value.
                RaiseEvent SpycaOMA_SaveCompleted(Me, New SpycaOMA_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Datos is sent as a DataTable, which XmlSerializer writes together with its schema. A
        ''' table with no TableName cannot be serialized, so the call fails on the client before
        ''' anything is sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_VCA_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_VCA_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Only two elements are sent, iduser and Datos. The server receives the table's rows
            ' and schema inline in the request body.
            Dim results() As Object = Me.Invoke("SpycaOMA_VCA_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same pattern as the other two-argument async overloads: Nothing is forwarded as
        ''' userState.
        ''' </summary>
        Public Overloads Sub SpycaOMA_VCA_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaOMA_VCA_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        Public Overloads Sub SpycaOMA_VCA_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' This operation has its own cached delegate, separate from the other operations.
            ' Completions therefore never reach the wrong event.
            If (Me.SpycaOMA_VCA_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOMA_VCA_SaveOperationCompleted = AddressOf Me.OnSpycaOMA_VCA_SaveOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_VCA_Save", New Object() {iduser, Datos}, Me.SpycaOMA_VCA_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_VCA_SaveOperationCompleted(ByVal arg As Object)
            ' With no subscriber attached, the completion of this call is silently ignored.
            If (Not (Me.SpycaOMA_VCA_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_VCA_SaveCompleted(Me, New SpycaOMA_VCA_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string, the Invoke name and the method name all spell the operation the same
        ''' way. A spelling change in any one of them breaks the match with the server or with
        ''' reflection.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaLDCS_MachyneType_TiposMaquinas_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaLDCS_MachyneType_TiposMaquinas_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The Boolean result is read from element 0 of the reply array.
            Dim results() As Object = Me.Invoke("SpycaLDCS_MachyneType_TiposMaquinas_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaLDCS_MachyneType_TiposMaquinas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaLDCS_MachyneType_TiposMaquinas_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' The cached delegate and the event are specific to this operation. userState passes
        ''' through unchanged.
        ''' </summary>
        Public Overloads Sub SpycaLDCS_MachyneType_TiposMaquinas_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted Is Nothing) Then
                Me.SpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted = AddressOf Me.OnSpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted
            End If
            Me.InvokeAsync("SpycaLDCS_MachyneType_TiposMaquinas_Save", New Object() {iduser, Datos}, Me.SpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaLDCS_MachyneType_TiposMaquinas_SaveOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is attached.
            If (Not (Me.SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaLDCS_MachyneType_TiposMaquinas_SaveCompleted(Me, New SpycaLDCS_MachyneType_TiposMaquinas_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same two-parameter shape as the other table-saving operations. It differs from them only
        ''' in the operation name sent in the action header and the body element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA2Spyca_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA2Spyca_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The table travels with its schema, so the receiving side sees the column names and
            ' types the client built.
            Dim results() As Object = Me.Invoke("SpycaOMA2Spyca_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaOMA2Spyca_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaOMA2Spyca_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' The first async call on this instance creates the delegate, and every later call reuses
        ''' it.
        ''' </summary>
        Public Overloads Sub SpycaOMA2Spyca_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaOMA2Spyca_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOMA2Spyca_SaveOperationCompleted = AddressOf Me.OnSpycaOMA2Spyca_SaveOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA2Spyca_Save", New Object() {iduser, Datos}, Me.SpycaOMA2Spyca_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA2Spyca_SaveOperationCompleted(ByVal arg As Object)
            ' Completion data is forwarded only if someone subscribed to the event.
            If (Not (Me.SpycaOMA2Spyca_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA2Spyca_SaveCompleted(Me, New SpycaOMA2Spyca_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request carries the user id and a DataTable. The Boolean reply is the service's
        ''' verdict; transport or server errors surface as exceptions instead.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_ModifyJobOmaData", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_ModifyJobOmaData(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The element order, iduser first and then Datos, matches the parameter order the
            ' reflected method declares.
            Dim results() As Object = Me.Invoke("SpycaOMA_ModifyJobOmaData", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaOMA_ModifyJobOmaDataAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaOMA_ModifyJobOmaDataAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' The overload receives userState explicitly and hands it to the base class for
        ''' correlation.
        ''' </summary>
        Public Overloads Sub SpycaOMA_ModifyJobOmaDataAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaOMA_ModifyJobOmaDataOperationCompleted Is Nothing) Then
                Me.SpycaOMA_ModifyJobOmaDataOperationCompleted = AddressOf Me.OnSpycaOMA_ModifyJobOmaDataOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_ModifyJobOmaData", New Object() {iduser, Datos}, Me.SpycaOMA_ModifyJobOmaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_ModifyJobOmaDataOperationCompleted(ByVal arg As Object)
            ' A missing subscriber means the result of this async call is discarded.
            If (Not (Me.SpycaOMA_ModifyJobOmaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_ModifyJobOmaDataCompleted(Me, New SpycaOMA_ModifyJobOmaDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Differs from the operation that follows only by lacking the Boolean flag. The two are
        ''' separate server operations with separate action headers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_ModifyJobReceiptData", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_ModifyJobReceiptData(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Two elements are sent. Adding a parameter here would also require changing the
            ' signature and the attribute-driven XML.
            Dim results() As Object = Me.Invoke("SpycaOMA_ModifyJobReceiptData", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaOMA_ModifyJobReceiptDataAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaOMA_ModifyJobReceiptDataAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate caching as the other operations, scoped to this one.
        ''' </summary>
        Public Overloads Sub SpycaOMA_ModifyJobReceiptDataAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaOMA_ModifyJobReceiptDataOperationCompleted Is Nothing) Then
                Me.SpycaOMA_ModifyJobReceiptDataOperationCompleted = AddressOf Me.OnSpycaOMA_ModifyJobReceiptDataOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_ModifyJobReceiptData", New Object() {iduser, Datos}, Me.SpycaOMA_ModifyJobReceiptDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_ModifyJobReceiptDataOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when the backing event field is Nothing.
            If (Not (Me.SpycaOMA_ModifyJobReceiptDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_ModifyJobReceiptDataCompleted(Me, New SpycaOMA_ModifyJobReceiptDataCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Adds a third Boolean parameter. It is serialized as its own child element after the
        ''' table, so its position in the argument array must stay third.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_ModifyJobReceiptDataExt", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_ModifyJobReceiptDataExt(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal RehacerFicherosLaser As Boolean) As Boolean
            ' The flag is boxed into the object array. With Option Strict Off, no explicit
            ' conversion is needed to place a Boolean in an Object slot.
            Dim results() As Object = Me.Invoke("SpycaOMA_ModifyJobReceiptDataExt", New Object() {iduser, Datos, RehacerFicherosLaser})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The four-argument overload forwards Nothing as userState. Overlapping calls made this
        ''' way all report the same empty token.
        ''' </summary>
        Public Overloads Sub SpycaOMA_ModifyJobReceiptDataExtAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal RehacerFicherosLaser As Boolean)
            Me.SpycaOMA_ModifyJobReceiptDataExtAsync(iduser, Datos, RehacerFicherosLaser, Nothing)
        End Sub
        
        ''' <summary>
        ''' The extra flag is passed through to InvokeAsync in the same position as in the blocking
        ''' call.
        ''' </summary>
        Public Overloads Sub SpycaOMA_ModifyJobReceiptDataExtAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal RehacerFicherosLaser As Boolean, ByVal userState As Object)
            If (Me.SpycaOMA_ModifyJobReceiptDataExtOperationCompleted Is Nothing) Then
                Me.SpycaOMA_ModifyJobReceiptDataExtOperationCompleted = AddressOf Me.OnSpycaOMA_ModifyJobReceiptDataExtOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_ModifyJobReceiptDataExt", New Object() {iduser, Datos, RehacerFicherosLaser}, Me.SpycaOMA_ModifyJobReceiptDataExtOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_ModifyJobReceiptDataExtOperationCompleted(ByVal arg As Object)
            ' The typed args object is built only when a handler exists.
            If (Not (Me.SpycaOMA_ModifyJobReceiptDataExtCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_ModifyJobReceiptDataExtCompleted(Me, New SpycaOMA_ModifyJobReceiptDataExtCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes a String array instead of a DataTable. The serializer writes each entry as a child
        ''' element of the Datos element. An empty array sends an empty Datos element, while Nothing
        ''' leaves the element out or marks it nil.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_RecalculaOTs", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_RecalculaOTs(ByVal iduser As String, ByVal Datos() As String) As Boolean
            ' The whole array is one element of the argument list, so the list has exactly two
            ' entries, however many strings Datos holds.
            Dim results() As Object = Me.Invoke("SpycaOMA_RecalculaOTs", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaOMA_RecalculaOTsAsync(ByVal iduser As String, ByVal Datos() As String)
            Me.SpycaOMA_RecalculaOTsAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches this operation's delegate on first use and then starts the call.
        ''' </summary>
        Public Overloads Sub SpycaOMA_RecalculaOTsAsync(ByVal iduser As String, ByVal Datos() As String, ByVal userState As Object)
            If (Me.SpycaOMA_RecalculaOTsOperationCompleted Is Nothing) Then
                Me.SpycaOMA_RecalculaOTsOperationCompleted = AddressOf Me.OnSpycaOMA_RecalculaOTsOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_RecalculaOTs", New Object() {iduser, Datos}, Me.SpycaOMA_RecalculaOTsOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_RecalculaOTsOperationCompleted(ByVal arg As Object)
            ' No subscriber means the Boolean result of the async call is never observed.
            If (Not (Me.SpycaOMA_RecalculaOTsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_RecalculaOTsCompleted(Me, New SpycaOMA_RecalculaOTsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters and returns a String instead of a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_IntroduceOMAEnBaseDatos_TEST", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_IntroduceOMAEnBaseDatos_TEST() As String
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-length array.
            ' The request body is then the bare wrapper element with no children.
            Dim results() As Object = Me.Invoke("SpycaOMA_IntroduceOMAEnBaseDatos_TEST", New Object(-1) {})
            ' A String reply can deserialize to Nothing if the server sends a nil or missing
            ' element. CType then returns Nothing rather than throwing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The parameterless overload only forwards Nothing as the correlation token.
        ''' </summary>
        Public Overloads Sub SpycaOMA_IntroduceOMAEnBaseDatos_TESTAsync()
            Me.SpycaOMA_IntroduceOMAEnBaseDatos_TESTAsync(Nothing)
        End Sub
        
        Public Overloads Sub SpycaOMA_IntroduceOMAEnBaseDatos_TESTAsync(ByVal userState As Object)
            If (Me.SpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted Is Nothing) Then
                Me.SpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted = AddressOf Me.OnSpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted
            End If
            ' The same empty argument array is used for the async form, so both forms send
            ' identical requests.
            Me.InvokeAsync("SpycaOMA_IntroduceOMAEnBaseDatos_TEST", New Object(-1) {}, Me.SpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_IntroduceOMAEnBaseDatos_TESTOperationCompleted(ByVal arg As Object)
            ' The String result is delivered through the event args only when the event has
            ' handlers.
            If (Not (Me.SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompleted(Me, New SpycaOMA_IntroduceOMAEnBaseDatos_TESTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Six parameters, two of them integers whose names differ only in case and suffix. They
        ''' are easy to swap by mistake, and the compiler cannot catch that because both are
        ''' Integer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOMA_IntroduceOMAEnBaseDatos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOMA_IntroduceOMAEnBaseDatos(ByVal iduser As String, ByVal OMA_IN As String, ByVal OMA_OUT As String, ByVal TipoMaquina_OMAOUT As Integer, ByVal tipoMaquina_OMAIN As Integer, ByVal warningsAsErrors As Boolean) As String
            ' The array order is TipoMaquina_OMAOUT, then tipoMaquina_OMAIN, mirroring the
            ' signature. Swapping the two entries would still compile, but the values would reach
            ' the server under the wrong element names.
            Dim results() As Object = Me.Invoke("SpycaOMA_IntroduceOMAEnBaseDatos", New Object() {iduser, OMA_IN, OMA_OUT, TipoMaquina_OMAOUT, tipoMaquina_OMAIN, warningsAsErrors})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards all six arguments unchanged and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub SpycaOMA_IntroduceOMAEnBaseDatosAsync(ByVal iduser As String, ByVal OMA_IN As String, ByVal OMA_OUT As String, ByVal TipoMaquina_OMAOUT As Integer, ByVal tipoMaquina_OMAIN As Integer, ByVal warningsAsErrors As Boolean)
            Me.SpycaOMA_IntroduceOMAEnBaseDatosAsync(iduser, OMA_IN, OMA_OUT, TipoMaquina_OMAOUT, tipoMaquina_OMAIN, warningsAsErrors, Nothing)
        End Sub
        
        ''' <summary>
        ''' The seven-argument overload builds the same six-element array as the blocking call, in
        ''' the same order.
        ''' </summary>
        Public Overloads Sub SpycaOMA_IntroduceOMAEnBaseDatosAsync(ByVal iduser As String, ByVal OMA_IN As String, ByVal OMA_OUT As String, ByVal TipoMaquina_OMAOUT As Integer, ByVal tipoMaquina_OMAIN As Integer, ByVal warningsAsErrors As Boolean, ByVal userState As Object)
            If (Me.SpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted Is Nothing) Then
                Me.SpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted = AddressOf Me.OnSpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted
            End If
            Me.InvokeAsync("SpycaOMA_IntroduceOMAEnBaseDatos", New Object() {iduser, OMA_IN, OMA_OUT, TipoMaquina_OMAOUT, tipoMaquina_OMAIN, warningsAsErrors}, Me.SpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOMA_IntroduceOMAEnBaseDatosOperationCompleted(ByVal arg As Object)
            ' As in the other handlers, the String result is dropped when nobody listens.
            If (Not (Me.SpycaOMA_IntroduceOMAEnBaseDatosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOMA_IntroduceOMAEnBaseDatosCompleted(Me, New SpycaOMA_IntroduceOMAEnBaseDatosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another user-id-plus-DataTable save. The table needs a TableName for serialization to
        ''' succeed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOferta_SAP_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOferta_SAP_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' The Boolean reply is element 0. Failures on the server side throw instead of
            ' returning False.
            Dim results() As Object = Me.Invoke("SpycaOferta_SAP_Save", New Object() {iduser, Datos})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub SpycaOferta_SAP_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            Me.SpycaOferta_SAP_SaveAsync(iduser, Datos, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the delegate on first use, then starts the asynchronous request with the caller's
        ''' userState.
        ''' </summary>
        Public Overloads Sub SpycaOferta_SAP_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            If (Me.SpycaOferta_SAP_SaveOperationCompleted Is Nothing) Then
                Me.SpycaOferta_SAP_SaveOperationCompleted = AddressOf Me.OnSpycaOferta_SAP_SaveOperationCompleted
            End If
            Me.InvokeAsync("SpycaOferta_SAP_Save", New Object() {iduser, Datos}, Me.SpycaOferta_SAP_SaveOperationCompleted, userState)
        End Sub
        
        Private Sub OnSpycaOferta_SAP_SaveOperationCompleted(ByVal arg As Object)
            ' The event is raised only if subscribers are attached.
            If (Not (Me.SpycaOferta_SAP_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SpycaOferta_SAP_SaveCompleted(Me, New SpycaOferta_SAP_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only the user id, so the request body holds a single child element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOfertaRE_DownloadSAP", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SpycaOfertaRE_DownloadSAP(ByVal iduser As String) As Boolean
            ' The one-element array still has to be an array, because Invoke always takes the
            ' parameters as an Object array.
            Dim results() As Object = Me.Invoke("SpycaOfertaRE_DownloadSAP", New Object() {iduser})
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Forwards the user id and Nothing as userState.
        ''' </summary>
        Public Overloads Sub SpycaOfertaRE_DownloadSAPAsync(ByVal iduser As String)
            Me.SpycaOfertaRE_DownloadSAPAsync(iduser, Nothing)
        End Sub
        
        Public Overloads Sub SpycaOfertaRE_DownloadSAPAsync(ByVal iduser As String, ByVal userState As Object)
            ' Stores the address of OnSpycaOfertaRE_DownloadSAPOperationCompleted in the cached
            ' delegate field on first use, as the other operations do.
            If (Me.SpycaOfertaRE_DownloadSAPOperationCompleted Is Nothing) Then
                Me.SpycaOfertaRE_DownloadSAPOperationCompleted = AddressOf Me.OnSpycaOfertaRE_DownloadSAPOperationCompleted
            End If
            ' Starts the call with the cached delegate. The reply is delivered to the callback
            ' rather than returned here.
            Me.InvokeAsync("SpycaOfertaRE_DownloadSAP", New Object() {iduser}, Me.SpycaOfertaRE_DownloadSAPOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace
