' Wraps remote SOAP operations so callers can send a user id with a DataTable or a set of
' settings, or query by a string key, and get back a Boolean or String. Most operations come in
' three forms: a blocking function that calls Invoke and casts the first returned value, a pair of
' Async subs that start the same call through InvokeAsync, and a private callback that turns the
' base class's InvokeCompletedEventArgs into a typed Completed event. Each operation keeps its own
' lazily filled callback delegate field and its own event. Handlers must be attached to the
' Completed event before an Async call starts, or the result is dropped when the call finishes.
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
        Public Sub SpycaTol_EsfCil_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Passes Nothing as userState, so a handler shared by several calls cannot tell this
            ' call apart from the others. Use the three-argument overload when more than one save
            ' may be in flight at once.
            Me.SpycaTol_EsfCil_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTol_EsfCil_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The callback delegate is created on the first async call only and then reused. Later
            ' calls skip the allocation, and every call hands the base class the same delegate.
            If (Me.SpycaTol_EsfCil_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTol_EsfCil_SaveOperationCompleted = AddressOf Me.OnSpycaTol_EsfCil_SaveOperationCompleted
            End If
            ' The operation name string must match a method of this class that carries a
            ' SoapDocumentMethodAttribute, because the base class reads the SOAP action,
            ' namespaces and parameter names from that method. The array order must follow that
            ' method's parameter order. When the call finishes, the base class posts the callback
            ' through the synchronization context captured here, so in a UI app the event is
            ' raised on the thread that started the call.
            Me.InvokeAsync("SpycaTol_EsfCil_Save", New Object() {iduser, Datos}, Me.SpycaTol_EsfCil_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTol_EsfCil_SaveOperationCompleted(ByVal arg As Object)
            ' The hidden backing field of the event is Nothing when no handler is attached. In
            ' that case the completion, including any error, is discarded without building event
            ' args.
            If (Not (Me.SpycaTol_EsfCil_SaveCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback. If the
                ' call failed, Error holds the exception. If CancelAsync was called with the same
                ' userState, Cancelled is True.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged, so handlers
                ' must check Error and Cancelled before they read the result from the typed args.
                RaiseEvent SpycaTol_EsfCil_SaveCompleted(Me, New SpycaTol_EsfCil_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTol_Adicion_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTol_Adicion_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Blocks the calling thread until the server answers. The DataTable must have a
            ' TableName for XML serialization to succeed; otherwise the call fails before anything
            ' is sent. A SOAP fault from the server surfaces here as an exception rather than as a
            ' False result.
            Dim results() As Object = Me.Invoke("SpycaTol_Adicion_Save", New Object() {iduser, Datos})
            ' results(0) holds the return value and any out parameters would follow it. With
            ' Option Strict Off this CType is a runtime conversion, and a Nothing element converts
            ' to False.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTol_Adicion_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Delegates to the overload below with no userState, so every call made this way
            ' reports Nothing in the Completed event's UserState.
            Me.SpycaTol_Adicion_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTol_Adicion_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The callback is created once per client instance. A client shared across threads may
            ' create it twice, and the later assignment wins, which changes nothing because both
            ' delegates target the same method.
            If (Me.SpycaTol_Adicion_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTol_Adicion_SaveOperationCompleted = AddressOf Me.OnSpycaTol_Adicion_SaveOperationCompleted
            End If
            ' Returns immediately; the outcome arrives only through
            ' SpycaTol_Adicion_SaveCompleted. An exception raised during serialization or
            ' transport is reported in the event's Error, not thrown here.
            Me.InvokeAsync("SpycaTol_Adicion_Save", New Object() {iduser, Datos}, Me.SpycaTol_Adicion_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTol_Adicion_SaveOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the Boolean result of a completed save is lost, so attach the
            ' handler before calling SpycaTol_Adicion_SaveAsync.
            If (Not (Me.SpycaTol_Adicion_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args carry the raw Results array, so the handler reads the Boolean
                ' from the first element just as the blocking function does.
                RaiseEvent SpycaTol_Adicion_SaveCompleted(Me, New SpycaTol_Adicion_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTol_Eje_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTol_Eje_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Wrapped parameter style means iduser and Datos are sent as child elements of a
            ' wrapper element named after the operation, in the RequestNamespace given by the
            ' attribute above.
            Dim results() As Object = Me.Invoke("SpycaTol_Eje_Save", New Object() {iduser, Datos})
            ' The server's answer is converted at run time. A reply whose first element is not
            ' convertible to Boolean throws an InvalidCastException here.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTol_Eje_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Shorthand for callers that need no correlation between the call and its completion.
            Me.SpycaTol_Eje_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTol_Eje_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' Each operation has its own delegate field, so the delegates of the different
            ' operations never mix even when several run at once.
            If (Me.SpycaTol_Eje_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTol_Eje_SaveOperationCompleted = AddressOf Me.OnSpycaTol_Eje_SaveOperationCompleted
            End If
            ' Datos is serialized when the request is written, which can happen after this sub
            ' returns. Changing the table before the Completed event fires may affect what is
            ' sent.
            Me.InvokeAsync("SpycaTol_Eje_Save", New Object() {iduser, Datos}, Me.SpycaTol_Eje_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTol_Eje_SaveOperationCompleted(ByVal arg As Object)
            ' An unsubscribed event means no one observes failures of this save either, since
            ' errors are only reported through the event args.
            If (Not (Me.SpycaTol_Eje_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Completion is reported on the context captured by SpycaTol_Eje_SaveAsync, so
                ' handlers in a UI app may touch controls directly.
                RaiseEvent SpycaTol_Eje_SaveCompleted(Me, New SpycaTol_Eje_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTol_Espesor_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTol_Espesor_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Same request shape as the other table-saving operations: a user id string followed
            ' by a DataTable. Only the operation name and SOAP action differ.
            Dim results() As Object = Me.Invoke("SpycaTol_Espesor_Save", New Object() {iduser, Datos})
            ' The Boolean comes only from the service's reply. An exception thrown by Invoke ends
            ' the method before this line runs, so no result is returned for a failed call.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTol_Espesor_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.SpycaTol_Espesor_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTol_Espesor_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The lazy delegate keeps the callback bound to this instance, so events are raised by
            ' the same client object the call was made on.
            If (Me.SpycaTol_Espesor_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTol_Espesor_SaveOperationCompleted = AddressOf Me.OnSpycaTol_Espesor_SaveOperationCompleted
            End If
            ' The values are copied into a new object array per call. Reassigning the iduser or
            ' Datos variables afterwards has no effect, but changes made inside the same DataTable
            ' object still can.
            Me.InvokeAsync("SpycaTol_Espesor_Save", New Object() {iduser, Datos}, Me.SpycaTol_Espesor_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTol_Espesor_SaveOperationCompleted(ByVal arg As Object)
            ' Skipping the event when nobody listens avoids building args nobody would read.
            If (Not (Me.SpycaTol_Espesor_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object passed to SpycaTol_Espesor_SaveAsync, or Nothing when
                ' the two-argument overload was used.
                RaiseEvent SpycaTol_Espesor_SaveCompleted(Me, New SpycaTol_Espesor_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTol_Prisma_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTol_Prisma_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Invoke throws for transport failures and SOAP faults, so a False return means the
            ' server itself answered False.
            Dim results() As Object = Me.Invoke("SpycaTol_Prisma_Save", New Object() {iduser, Datos})
            ' The first element of results is the operation's return value, taken from the
            ' response element named in the SOAP method attribute.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTol_Prisma_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' A Nothing userState is echoed back unchanged in the Completed args.
            Me.SpycaTol_Prisma_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTol_Prisma_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is stored in an instance field, so it is created at most once per
            ' client instance however many Prisma saves are started.
            If (Me.SpycaTol_Prisma_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTol_Prisma_SaveOperationCompleted = AddressOf Me.OnSpycaTol_Prisma_SaveOperationCompleted
            End If
            ' The SOAP action sent is the one declared on SpycaTol_Prisma_Save, found through the
            ' operation name given here.
            Me.InvokeAsync("SpycaTol_Prisma_Save", New Object() {iduser, Datos}, Me.SpycaTol_Prisma_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTol_Prisma_SaveOperationCompleted(ByVal arg As Object)
            ' Without a handler the outcome of the Prisma save is silently ignored.
            If (Not (Me.SpycaTol_Prisma_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are built from the base-class args without inspecting them, so a
                ' failed call still raises the event.
                RaiseEvent SpycaTol_Prisma_SaveCompleted(Me, New SpycaTol_Prisma_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaOT_Eventos", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaOT_Eventos(ByVal OT As String) As String
            ' Takes a single string and returns a string, unlike the save operations, which take a
            ' user id. If OT is Nothing, it is sent as a nil or missing element, depending on how
            ' the serializer treats null strings.
            Dim results() As Object = Me.Invoke("SpycaOT_Eventos", New Object() {OT})
            ' CType of Nothing to String yields Nothing, so callers should expect a Nothing result
            ' when the reply carries no value.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Sub SpycaOT_EventosAsync(ByVal OT As String)
            ' The one-argument form has no way to correlate replies when several queries run at
            ' once.
            Me.SpycaOT_EventosAsync(OT, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaOT_EventosAsync(ByVal OT As String, ByVal userState As Object)
            ' Same lazy delegate caching as the save operations, but held in a field of its own.
            If (Me.SpycaOT_EventosOperationCompleted Is Nothing) Then
                Me.SpycaOT_EventosOperationCompleted = AddressOf Me.OnSpycaOT_EventosOperationCompleted
            End If
            ' The array holds one element because the remote method takes a single parameter. Its
            ' length must match the parameters of SpycaOT_Eventos.
            Me.InvokeAsync("SpycaOT_Eventos", New Object() {OT}, Me.SpycaOT_EventosOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaOT_EventosOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the returned string is not retrievable from this async
            ' path; use the blocking SpycaOT_Eventos instead.
            If (Not (Me.SpycaOT_EventosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the string inside the Results array passed to
                ' SpycaOT_EventosCompletedEventArgs, subject to the Error and Cancelled flags.
                RaiseEvent SpycaOT_EventosCompleted(Me, New SpycaOT_EventosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaIndiceMoldes_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaIndiceMoldes_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' As with the other saves, the DataTable needs a TableName to serialize. An empty
            ' table is still sent, with its schema and no rows.
            Dim results() As Object = Me.Invoke("SpycaIndiceMoldes_Save", New Object() {iduser, Datos})
            ' Converts the reply to Boolean. The server decides what True and False mean; this
            ' method adds no meaning of its own.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaIndiceMoldes_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with no userState.
            Me.SpycaIndiceMoldes_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaIndiceMoldes_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created on the first call and reused by every later
            ' SpycaIndiceMoldes_SaveAsync call on this instance.
            If (Me.SpycaIndiceMoldes_SaveOperationCompleted Is Nothing) Then
                Me.SpycaIndiceMoldes_SaveOperationCompleted = AddressOf Me.OnSpycaIndiceMoldes_SaveOperationCompleted
            End If
            ' Returns as soon as the request is queued; the result arrives only through
            ' SpycaIndiceMoldes_SaveCompleted.
            Me.InvokeAsync("SpycaIndiceMoldes_Save", New Object() {iduser, Datos}, Me.SpycaIndiceMoldes_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaIndiceMoldes_SaveOperationCompleted(ByVal arg As Object)
            ' No handler means no result and no error reporting for this save.
            If (Not (Me.SpycaIndiceMoldes_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args are raised with Me as sender, so one handler can serve several client
                ' instances and tell them apart.
                RaiseEvent SpycaIndiceMoldes_SaveCompleted(Me, New SpycaIndiceMoldes_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTackTime_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTackTime_Save(ByVal iduser As String, ByVal CGS As String, ByVal MaximoConv As Integer, ByVal MaximoFF As Integer, ByVal MaximoOTHER As Integer, ByVal Periodo As Integer, ByVal MinLote As Integer, ByVal MaxTiempoEspera As Integer, ByVal OrdenesTallerSinTallaIndep As Boolean) As Boolean
            ' The nine arguments are sent in declaration order as separate elements. Integers go
            ' over the wire as XML integers and the final flag as an XML boolean, so adding or
            ' reordering parameters here without the same change on the service breaks the call.
            Dim results() As Object = Me.Invoke("SpycaTackTime_Save", New Object() {iduser, CGS, MaximoConv, MaximoFF, MaximoOTHER, Periodo, MinLote, MaxTiempoEspera, OrdenesTallerSinTallaIndep})
            ' As with every Boolean operation here, the returned flag is the server's answer,
            ' while failures arrive as exceptions from Invoke.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTackTime_SaveAsync(ByVal iduser As String, ByVal CGS As String, ByVal MaximoConv As Integer, ByVal MaximoFF As Integer, ByVal MaximoOTHER As Integer, ByVal Periodo As Integer, ByVal MinLote As Integer, ByVal MaxTiempoEspera As Integer, ByVal OrdenesTallerSinTallaIndep As Boolean)
            ' Passes every setting through unchanged and appends Nothing as the userState.
            Me.SpycaTackTime_SaveAsync(iduser, CGS, MaximoConv, MaximoFF, MaximoOTHER, Periodo, MinLote, MaxTiempoEspera, OrdenesTallerSinTallaIndep, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTackTime_SaveAsync(ByVal iduser As String, ByVal CGS As String, ByVal MaximoConv As Integer, ByVal MaximoFF As Integer, ByVal MaximoOTHER As Integer, ByVal Periodo As Integer, ByVal MinLote As Integer, ByVal MaxTiempoEspera As Integer, ByVal OrdenesTallerSinTallaIndep As Boolean, ByVal userState As Object)
            ' The delegate is cached in the same lazy way as in the other operations, in a field
            ' of its own.
            If (Me.SpycaTackTime_SaveOperationCompleted Is Nothing) Then
                Me.SpycaTackTime_SaveOperationCompleted = AddressOf Me.OnSpycaTackTime_SaveOperationCompleted
            End If
            ' The object array must list the values in the same order as the parameters of
            ' SpycaTackTime_Save, because the serializer maps them by position to the element
            ' names declared on that method.
            Me.InvokeAsync("SpycaTackTime_Save", New Object() {iduser, CGS, MaximoConv, MaximoFF, MaximoOTHER, Periodo, MinLote, MaxTiempoEspera, OrdenesTallerSinTallaIndep}, Me.SpycaTackTime_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTackTime_SaveOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the save still runs on the server, but its Boolean reply is
            ' discarded.
            If (Not (Me.SpycaTackTime_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the Boolean from the typed args built here from the raw Results
                ' array.
                RaiseEvent SpycaTackTime_SaveCompleted(Me, New SpycaTackTime_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTackTime_SubirPrioridad", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTackTime_SubirPrioridad(ByVal iduser As String, ByVal OT As String) As Boolean
            ' Sends iduser and OT as two wrapped elements. Any server-side failure becomes an
            ' exception, not a False return.
            Dim results() As Object = Me.Invoke("SpycaTackTime_SubirPrioridad", New Object() {iduser, OT})
            ' The Boolean comes straight from the response's first element.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTackTime_SubirPrioridadAsync(ByVal iduser As String, ByVal OT As String)
            ' Forwards with a Nothing userState.
            Me.SpycaTackTime_SubirPrioridadAsync(iduser, OT, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTackTime_SubirPrioridadAsync(ByVal iduser As String, ByVal OT As String, ByVal userState As Object)
            ' The delegate is created once per client instance and reused afterwards.
            If (Me.SpycaTackTime_SubirPrioridadOperationCompleted Is Nothing) Then
                Me.SpycaTackTime_SubirPrioridadOperationCompleted = AddressOf Me.OnSpycaTackTime_SubirPrioridadOperationCompleted
            End If
            ' The completion is posted to the context captured here, so the Completed event fires
            ' on the caller's thread in a UI app.
            Me.InvokeAsync("SpycaTackTime_SubirPrioridad", New Object() {iduser, OT}, Me.SpycaTackTime_SubirPrioridadOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTackTime_SubirPrioridadOperationCompleted(ByVal arg As Object)
            ' If nothing is subscribed, the completion is dropped.
            If (Not (Me.SpycaTackTime_SubirPrioridadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through, so handlers must check them before
                ' reading the result.
                RaiseEvent SpycaTackTime_SubirPrioridadCompleted(Me, New SpycaTackTime_SubirPrioridadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTackTime_ImpulsarOT", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTackTime_ImpulsarOT(ByVal iduser As String, ByVal OT As String) As Boolean
            ' Same request shape as SpycaTackTime_SubirPrioridad (user id and OT), but with a
            ' different SOAP action, so only the operation name string selects the server
            ' behaviour.
            Dim results() As Object = Me.Invoke("SpycaTackTime_ImpulsarOT", New Object() {iduser, OT})
            ' The first result element is converted to Boolean at run time under Option Strict
            ' Off.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTackTime_ImpulsarOTAsync(ByVal iduser As String, ByVal OT As String)
            ' Uses no userState, so concurrent calls cannot be told apart in the handler.
            Me.SpycaTackTime_ImpulsarOTAsync(iduser, OT, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTackTime_ImpulsarOTAsync(ByVal iduser As String, ByVal OT As String, ByVal userState As Object)
            ' The delegate is cached in this operation's own field.
            If (Me.SpycaTackTime_ImpulsarOTOperationCompleted Is Nothing) Then
                Me.SpycaTackTime_ImpulsarOTOperationCompleted = AddressOf Me.OnSpycaTackTime_ImpulsarOTOperationCompleted
            End If
            ' The operation name must stay identical to the blocking function's name for the base
            ' class to find its SOAP metadata.
            Me.InvokeAsync("SpycaTackTime_ImpulsarOT", New Object() {iduser, OT}, Me.SpycaTackTime_ImpulsarOTOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTackTime_ImpulsarOTOperationCompleted(ByVal arg As Object)
            ' The event is only raised when at least one handler is attached.
            If (Not (Me.SpycaTackTime_ImpulsarOTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets a shared handler match this completion to the call that started
                ' it.
                RaiseEvent SpycaTackTime_ImpulsarOTCompleted(Me, New SpycaTackTime_ImpulsarOTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTackTime_SacarOT", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTackTime_SacarOT(ByVal iduser As String, ByVal OT As String) As Boolean
            ' Blocking call. It waits for the server and throws on faults or transport errors.
            Dim results() As Object = Me.Invoke("SpycaTackTime_SacarOT", New Object() {iduser, OT})
            ' The Boolean result is taken from results(0).
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub SpycaTackTime_SacarOTAsync(ByVal iduser As String, ByVal OT As String)
            ' Forwards with a Nothing userState.
            Me.SpycaTackTime_SacarOTAsync(iduser, OT, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTackTime_SacarOTAsync(ByVal iduser As String, ByVal OT As String, ByVal userState As Object)
            ' The delegate is created lazily and reused for every later call on this instance.
            If (Me.SpycaTackTime_SacarOTOperationCompleted Is Nothing) Then
                Me.SpycaTackTime_SacarOTOperationCompleted = AddressOf Me.OnSpycaTackTime_SacarOTOperationCompleted
            End If
            ' Starts the request and returns at once; watch SpycaTackTime_SacarOTCompleted for the
            ' outcome.
            Me.InvokeAsync("SpycaTackTime_SacarOT", New Object() {iduser, OT}, Me.SpycaTackTime_SacarOTOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTackTime_SacarOTOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the outcome is silently discarded.
            If (Not (Me.SpycaTackTime_SacarOTCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args are passed to subscribers unchanged from the base class's completion
                ' data.
                RaiseEvent SpycaTackTime_SacarOTCompleted(Me, New SpycaTackTime_SacarOTCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/SpycaTackTime_FlujoEntrada", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function SpycaTackTime_FlujoEntrada(ByVal mCGS As String) As String
            ' Takes only a string key and returns a string; if mCGS is Nothing, the serializer
            ' decides how the missing value is encoded.
            Dim results() As Object = Me.Invoke("SpycaTackTime_FlujoEntrada", New Object() {mCGS})
            ' The CType yields Nothing when the reply has no value, so callers must handle a
            ' Nothing string.
            Return CType(results(0), String)
        End Function

        '''<remarks/>
        Public Sub SpycaTackTime_FlujoEntradaAsync(ByVal mCGS As String)
            ' Forwards with a Nothing userState.
            Me.SpycaTackTime_FlujoEntradaAsync(mCGS, Nothing)
        End Sub

        '''<remarks/>
        Public Sub SpycaTackTime_FlujoEntradaAsync(ByVal mCGS As String, ByVal userState As Object)
            ' The callback is cached so repeated queries reuse one delegate.
            If (Me.SpycaTackTime_FlujoEntradaOperationCompleted Is Nothing) Then
                Me.SpycaTackTime_FlujoEntradaOperationCompleted = AddressOf Me.OnSpycaTackTime_FlujoEntradaOperationCompleted
            End If
            ' The single-element array matches the single parameter of SpycaTackTime_FlujoEntrada.
            Me.InvokeAsync("SpycaTackTime_FlujoEntrada", New Object() {mCGS}, Me.SpycaTackTime_FlujoEntradaOperationCompleted, userState)
        End Sub

        Private Sub OnSpycaTackTime_FlujoEntradaOperationCompleted(ByVal arg As Object)
            ' The string result can only be obtained asynchronously through a subscribed handler.
            If (Not (Me.SpycaTackTime_FlujoEntradaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the string inside the Results array, after checking Error and
                ' Cancelled.
                RaiseEvent SpycaTackTime_FlujoEntradaCompleted(Me, New SpycaTackTime_FlujoEntradaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("Cylarel.es/SpycaWS/TarjetasGarantiaTextos_Save", RequestNamespace:="Cylarel.es/SpycaWS", ResponseNamespace:="Cylarel.es/SpycaWS", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function TarjetasGarantiaTextos_Save(ByVal iduser As String, ByVal Datos As System.Data.DataTable) As Boolean
            ' Sends a user id and a DataTable like the other saves; the table needs a TableName or
            ' serialization fails before the request is sent.
            Dim results() As Object = Me.Invoke("TarjetasGarantiaTextos_Save", New Object() {iduser, Datos})
            ' Returns the server's Boolean; exceptions from Invoke bypass this line.
            Return CType(results(0), Boolean)
        End Function

        '''<remarks/>
        Public Sub TarjetasGarantiaTextos_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable)
            ' Forwards with a Nothing userState.
            Me.TarjetasGarantiaTextos_SaveAsync(iduser, Datos, Nothing)
        End Sub

        '''<remarks/>
        Public Sub TarjetasGarantiaTextos_SaveAsync(ByVal iduser As String, ByVal Datos As System.Data.DataTable, ByVal userState As Object)
            ' The delegate is created once and reused by later calls on this instance.
            If (Me.TarjetasGarantiaTextos_SaveOperationCompleted Is Nothing) Then
                Me.TarjetasGarantiaTextos_SaveOperationCompleted = AddressOf Me.OnTarjetasGarantiaTextos_SaveOperationCompleted
            End If
            ' Returns at once; the outcome is reported through
            ' TarjetasGarantiaTextos_SaveCompleted.
            Me.InvokeAsync("TarjetasGarantiaTextos_Save", New Object() {iduser, Datos}, Me.TarjetasGarantiaTextos_SaveOperationCompleted, userState)
        End Sub

        Private Sub OnTarjetasGarantiaTextos_SaveOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result and any error are dropped.
            If (Not (Me.TarjetasGarantiaTextos_SaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised with this client as sender and the completion data passed
                ' through unchanged.
                RaiseEvent TarjetasGarantiaTextos_SaveCompleted(Me, New TarjetasGarantiaTextos_SaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

    End Class

End Namespace
