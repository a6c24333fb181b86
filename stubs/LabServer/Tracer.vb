' Part of the lab server stand-in: the endpoints only a WCF session binding reaches. The tracer
' agent (a program beside a frame tracer device) is reached by net.tcp, and IwcfActualizarOferta
' requires a session. Both are served by WCF itself over netTcpBinding (security None) through one
' untyped contract that hands each message's body to the same handlers as the HTTP endpoints.
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

<ServiceContract(SessionMode:=SessionMode.Allowed)>
Public Interface IAnyOperation
    <OperationContract(Action:="*", ReplyAction:="*")>
    Function Process(request As Message) As Message
End Interface

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Multiple, AddressFilterMode:=AddressFilterMode.Any)>
Public Class TcpHost
    Implements IAnyOperation

    Public Shared Sub Start(port As Integer)
        Dim host As New ServiceHost(New TcpHost)
        Dim binding As New NetTcpBinding(SecurityMode.None) With {.MaxReceivedMessageSize = Integer.MaxValue}
        binding.ReaderQuotas.MaxStringContentLength = Integer.MaxValue
        binding.ReaderQuotas.MaxArrayLength = Integer.MaxValue
        Dim base As String = "net.tcp://127.0.0.1:" & port & "/"
        host.AddServiceEndpoint(GetType(IAnyOperation), binding, base & "Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/")
        host.AddServiceEndpoint(GetType(IAnyOperation), binding, base & "ServRefActualizarOferta")
        host.Open()
    End Sub

    Public Function Process(request As Message) As Message Implements IAnyOperation.Process
        Dim action As String = request.Headers.Action
        Dim reply As XElement
        Try
            Dim body As XElement = CType(XNode.ReadFrom(request.GetReaderAtBodyContents()), XElement)
            reply = Program.Dispatch(action, Nothing, body, If(OperationContext.Current.SessionId, ""))
        Catch ex As Exception
            Console.WriteLine("net.tcp {0}: {1}", action, ex.Message)
            Return Message.CreateMessage(request.Version, MessageFault.CreateFault(FaultCode.CreateReceiverFaultCode("Server", ""), ex.Message), Nothing)
        End Try
        Return Message.CreateMessage(request.Version, action & "Response", reply.CreateReader())
    End Function

End Class

''' <summary>
''' The tracer agent's operations (contract IServicioAgenteTrazador): the readings the device left,
''' seeded from seed.xml, and the import of an OMA file into a new reading.
''' </summary>
Module Tracer

    Public Function IServicioAgenteTrazador_Conexion(r As Req) As XElement
        Return r.Reply(True)
    End Function

    Public Function IServicioAgenteTrazador_getlistLECTURAS(r As Req) As XElement
        Return r.Reply(Readings)
    End Function

    Public Function IServicioAgenteTrazador_ObtenerLectura(r As Req) As XElement
        Return r.Reply(Readings.Where(Function(l) l.ID_JOB = r.S("idjob") OrElse l.JOB = r.S("idjob")).ToList())
    End Function

    Public Function IServicioAgenteTrazador_ObtenerUltimaLectura(r As Req) As XElement
        Return r.Reply(Readings.Skip(Math.Max(0, Readings.Count - 1)).ToList())
    End Function

    ''' <summary>
    ''' Reads an OMA (VCA) file's records: JOB, HBOX/VBOX/DBL/CIRC (right eye first), and the
    ''' R= radius records of the trace. The reading is kept and returned in oLecturasTrazador.
    ''' </summary>
    Public Function IServicioAgenteTrazador_IniciarImportacionFichero(r As Req) As XElement
        Dim recs As New Dictionary(Of String, String)
        Dim radios As New List(Of String)
        For Each line As String In (r.S("sOMA") & "").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim i As Integer = line.IndexOf("="c)
            If i <= 0 Then Continue For
            Dim k As String = line.Substring(0, i).Trim().ToUpperInvariant(), v As String = line.Substring(i + 1).Trim()
            If k = "R" Then
                radios.AddRange(v.Split(";"c))
            ElseIf Not recs.ContainsKey(k) Then
                recs(k) = v
            End If
        Next
        Dim first = Function(k As String) If(recs.ContainsKey(k), recs(k).Split(";"c)(0), "")
        If radios.Count = 0 OrElse first("HBOX") = "" Then
            Return r.Reply(False, "oLecturasTrazador", New List(Of clsLecturasTrazador), "sMensaje", "El fichero " & r.S("sFichero") & " no tiene una forma OMA")
        End If
        Dim l As New clsLecturasTrazador With {.ID_JOB = Number("ID_JOB", 0), .JOB = If(first("JOB") = "", IO.Path.GetFileNameWithoutExtension(r.S("sFichero")), first("JOB")),
            .FECHA = Now.ToString("yyyyMMddHHmmss"), .TRAZADOR = "OMA", .ANCHURA_BOX = first("HBOX"), .ALTURA_BOX = first("VBOX"), .PUENTE = first("DBL"),
            .CIRCUNFERENCIA = first("CIRC"), .LENTE = "D", .TIPO_PUNTOS = "R", .NUMERO_PUNTOS = radios.Count, .LONGITUD = radios.Count,
            .PUNTOS_ORIGINALES = String.Join(";", radios)}
        Readings.Add(l)
        Return r.Reply(True, "oLecturasTrazador", New List(Of clsLecturasTrazador) From {l}, "sMensaje", "")
    End Function

End Module
