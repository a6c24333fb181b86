' Stand-in for the optical lab's servers, which can't be had here: the ASMX services
' (WSAlrozaSOAP, ValriRia, SpycaWS, WSAlrozaFFSR, WSZaldaNix), the WCF services of the ServRef*
' contracts and the tracer agent. One console program answers the operations the application
' calls, in the wire format each proxy expects, and keeps what it is sent in memory (Store.vb),
' seeded from seed.xml. It is a plain stand-in: no ERP behind it, no real pricing, no mail.
'
'   LabServer.exe [--asmx 8731] [--wcf 8732] [--tcp 8733] [--seed seed.xml]
'
' ASMX:  http://127.0.0.1:<asmx>/<Service>.asmx          (SOAP 1.1, document/literal, XmlSerializer)
' WCF:   http://127.0.0.1:<wcf>/<ServRefFolder>            (basicHttpBinding, DataContractSerializer)
' net.tcp://127.0.0.1:<tcp>/Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/ and
' net.tcp://127.0.0.1:<tcp>/ServRefActualizarOferta        (netTcpBinding, security None)
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Xml

Module Program

    Public ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Public ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"

    ''' <summary>Where the ASMX services are, e.g. http://127.0.0.1:8731/.</summary>
    Public AsmxBase As String

    ' The modules that hold the handlers: <Service>_<Operation> for ASMX, <Contract>_<Operation> for WCF.
    Private ReadOnly HandlerModules As Type() = {GetType(Asmx), GetType(Wcf), GetType(Tracer)}

    Sub Main(args As String())
        Dim opts As New Dictionary(Of String, String) From {{"asmx", "8731"}, {"wcf", "8732"}, {"tcp", "8733"},
            {"seed", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml")}}
        For i As Integer = 0 To args.Length - 2 Step 2
            opts(args(i).TrimStart("-"c, "/"c).ToLowerInvariant()) = args(i + 1)
        Next

        Store.Load(opts("seed"))

        Dim listener As New HttpListener
        AsmxBase = "http://127.0.0.1:" & opts("asmx") & "/"
        listener.Prefixes.Add(AsmxBase)
        listener.Prefixes.Add("http://127.0.0.1:" & opts("wcf") & "/")
        listener.Start()
        TcpHost.Start(CInt(opts("tcp")))

        Console.WriteLine("LabServer: ASMX on http://127.0.0.1:{0}/, WCF on http://127.0.0.1:{1}/, net.tcp on port {2}",
                          opts("asmx"), opts("wcf"), opts("tcp"))
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Serve(ctx))
        Loop
    End Sub

    ''' <summary>One request; a failure to answer (the client went away) only ends that request.</summary>
    Private Sub Serve(ctx As HttpListenerContext)
        Try
            If ctx.Request.HttpMethod = "GET" Then
                ' The application's update check reads the version the lab offers from <URLVersiones>/version.txt;
                ' the web finder shows the logos LogoBuscadorWeb keeps under /logos/; the terms of use and
                ' the documents the application's texts link to are the seed's Document entries under /docs/.
                Dim urlPath As String = ctx.Request.Url.AbsolutePath, bytes As Byte() = Nothing
                If urlPath.EndsWith("/version.txt", StringComparison.OrdinalIgnoreCase) Then bytes = Text.Encoding.UTF8.GetBytes(CStr(Store.Seed.Attribute("Version")))
                Dim doc As XElement = Store.Seed.Elements("Document").FirstOrDefault(Function(d) "/docs/" & CStr(d.Attribute("Name")) = urlPath)
                If doc IsNot Nothing Then bytes = Text.Encoding.UTF8.GetBytes(doc.Value) : ctx.Response.ContentType = "text/plain; charset=utf-8"
                SyncLock Store.Gate
                    If urlPath.StartsWith("/logos/") Then Store.Logos.TryGetValue(urlPath.Substring(7), bytes)
                End SyncLock
                ctx.Response.StatusCode = If(bytes Is Nothing, 404, 200)
                If bytes IsNot Nothing Then ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
            Else

                ctx.Response.ContentType = "text/xml; charset=utf-8"
                Using w As XmlWriter = XmlWriter.Create(ctx.Response.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False), .NewLineHandling = NewLineHandling.Entitize})
                    Soap11(ctx).WriteTo(w)
                End Using
            End If
            ctx.Response.Close()
        Catch ex As Exception
            Console.WriteLine("{0}: {1}", ctx.Request.Url, ex.Message)
        End Try
    End Sub

    ''' <summary>The answer to a SOAP 1.1 request: the SOAPAction header names the operation, the URL the service.</summary>
    Private Function Soap11(ctx As HttpListenerContext) As XElement
        Dim reply As XElement
        Dim action As String = (ctx.Request.Headers("SOAPAction") & "").Trim(""""c)
        Dim service As String = ctx.Request.Url.Segments.Last().Trim("/"c)
        Try
            Dim body As XElement = XDocument.Load(ctx.Request.InputStream).Root.Element(Soap + "Body").Elements().First()
            Dim isAsmx As Boolean = service.EndsWith(".asmx", StringComparison.OrdinalIgnoreCase)
            reply = Dispatch(action, If(isAsmx, Path.GetFileNameWithoutExtension(service), Nothing), body)
            ctx.Response.StatusCode = 200
        Catch ex As Exception
            Console.WriteLine("{0} {1}: {2}", service, action, ex.Message)
            reply = New XElement(Soap + "Fault", New XElement("faultcode", "s:Server"), New XElement("faultstring", ex.Message))
            ctx.Response.StatusCode = 500
        End Try
        Return New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "s", Soap.NamespaceName),
                            New XAttribute(XNamespace.Xmlns + "i", Xsi.NamespaceName), New XElement(Soap + "Body", reply))
    End Function

    ''' <summary>
    ''' Finds the handler of an operation and runs it. asmxService is the .asmx name for the ASMX
    ''' services and Nothing for WCF, whose action http://tempuri.org/Contract/Operation names both.
    ''' </summary>
    Public Function Dispatch(action As String, asmxService As String, body As XElement, Optional session As String = "") As XElement
        Dim parts As String() = action.TrimEnd("/"c).Split("/"c)
        Dim op As String = parts(parts.Length - 1)
        Dim name As String = If(asmxService, parts(parts.Length - 2)) & "_" & op
        Dim handler As MethodInfo = Nothing
        For Each m As Type In HandlerModules
            handler = If(handler, m.GetMethod(name, BindingFlags.Public Or BindingFlags.Static))
        Next
        If handler Is Nothing Then Throw New NotSupportedException("The stand-in lab server does not serve " & action)
        SyncLock Store.Gate
            Try
                Return handler.Invoke(Nothing, {New Req(body, op, asmxService, session)})
            Catch ex As TargetInvocationException
                Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                Throw
            End Try
        End SyncLock
    End Function

End Module

''' <summary>
''' A request's wrapper element. Parameters are its children, named as in the proxy's signature
''' and qualified in the operation's namespace; Reply writes the response wrapper the same way.
''' </summary>
Public Class Req
    Public ReadOnly Body As XElement, Op As String, Wcf As Boolean, Session As String
    ''' <summary>The operation's namespace, and the one the service's complex types put their fields in.</summary>
    Public ReadOnly Ns, TypeNs As XNamespace

    Public Sub New(body As XElement, op As String, asmxService As String, session As String)
        Me.Body = body : Me.Op = op : Wcf = asmxService Is Nothing : Me.Session = session : Ns = body.Name.Namespace
        TypeNs = If(asmxService = "ValriRia", "http://VALRIRIA.es/", Ns)
    End Sub

    ''' <summary>A complex ASMX parameter as a plain record: its fields without namespaces.</summary>
    Public Function Record(name As String) As XElement
        Dim e As XElement = El(name)
        If e Is Nothing Then Return Nothing
        Dim x As New XElement(e)
        For Each d As XElement In x.DescendantsAndSelf()
            d.Name = d.Name.LocalName
            d.Attributes().Where(Function(a) a.IsNamespaceDeclaration).Remove()
        Next
        Return x
    End Function

    Public Function El(name As String) As XElement
        Dim e As XElement = Body.Element(Ns + name)
        If e Is Nothing OrElse CStr(e.Attribute(Program.Xsi + "nil")) = "true" Then Return Nothing
        Return e
    End Function

    Public Function S(name As String) As String
        Dim e As XElement = El(name)
        Return If(e Is Nothing, Nothing, e.Value)
    End Function

    Public Function I(name As String) As Integer
        Return If(String.IsNullOrEmpty(S(name)), 0, XmlConvert.ToInt32(S(name)))
    End Function

    Public Function D(name As String) As Date
        Return If(String.IsNullOrEmpty(S(name)), Date.MinValue, XmlConvert.ToDateTime(S(name), XmlDateTimeSerializationMode.RoundtripKind))
    End Function

    Public Function B(name As String) As Boolean

        Return S(name) = "true" OrElse S(name) = "1"
    End Function

    ''' <summary>A complex parameter read back into the type both sides share.</summary>
    Public Function O(Of T)(name As String) As T
        Return CType(Ser.Read(El(name), GetType(T), Wcf, TypeNs), T)
    End Function

    ''' <summary>
    ''' The response: with an odd number of arguments the first is the operation's result; the
    ''' rest are name/value pairs for the ByRef parameters, in the signature's order.
    ''' </summary>
    Public Function Reply(ParamArray parts As Object()) As XElement
        Dim x As New XElement(Ns + (Op & "Response"))
        If parts.Length Mod 2 = 1 Then x.Add(Ser.Write(Ns, Op & "Result", parts(0), Wcf, TypeNs))
        For k As Integer = parts.Length Mod 2 To parts.Length - 1 Step 2
            x.Add(Ser.Write(Ns, CStr(parts(k)), parts(k + 1), Wcf, TypeNs))
        Next
        Return x
    End Function
End Class
