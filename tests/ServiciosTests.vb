Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The service layer as the screens reach it: a wait-window code runs its Servicios function,
''' which calls its proxy over HTTP against the stand-in lab server (stubs/LabServer), started here
''' on free loopback ports (the sign-in is driven in LabServerTests). Each call runs in an
''' application domain that reads the application's own configuration with the lab server's ports
''' moved to those.
''' </summary>
<TestFixture()> Public Class ServiciosTests

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String
    Private iAsmx As Integer

    ''' <summary>
    ''' Runs a wait-window code in the configured domain, with the session's client and password
    ''' set as Login sets them.
    ''' </summary>
    Public Class LlamadasServicio
        Inherits MarshalByRefObject

        Public Function Ejecutar(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal sClave As String, ByVal sNuevaClave As String) As Integer
            With Model.ModelLocator.GetInstance()
                .Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente
                .Cliente.CLIENTE = sCliente
                .Cliente.PASSWORD = sClave
            End With
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, CodigoClienteSAP:=sCliente, ClaveActual:=sClave, NuevaClave:=sNuevaClave)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>The mail pop-up's send (code 7).</summary>
        Public Function EnviarCorreo(ByVal sAsunto As String, ByVal sCuerpo As String) As Integer
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eCorreo, CopiaCorreo:="optica.sol@example.com", AsuntoCorreo:=sAsunto, MensajeCorreo:=sCuerpo)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>
        ''' The pickup terms accepted in the pickups tab (code 151) by client 10001 in its sales
        ''' area: the code and the pickup flag of the client data the lab hands back.
        ''' </summary>
        Public Function AceptarCondicionesRecogida() As String()
            With Model.ModelLocator.GetInstance()
                .Cliente = New clsCliente With {.CLIENTE = "10001"}
                .AreaVenta = New clsClienteAreaVenta With {.ORG_VENTA = "1000", .CANAL_DIST = "10", .SECTOR = "00"}
                Dim oServicios As New ServiciosVentanaEspera(eServicios.eGuardarAceptarCondiciones)
                oServicios.Ejecutar()
                Return {CStr(oServicios.CODIGO_RETORNO), .DatosConfig.DETALLES.FLAG_RECOGIDA}
            End With
        End Function

        ''' <summary>
        ''' The client's data as IniciamosAplicacion loads it (code 9), then its news as it reads them
        ''' next (BuscaNoticiaEmergente): the code, Inicio's banner link, the contact's first name, the
        ''' pop-up notice and each entry of Inicio's news panel, as title|text.
        ''' </summary>
        Public Function CargarDatosYNoticias(ByVal sCliente As String) As String()
            With Model.ModelLocator.GetInstance()
                .Cliente = New clsCliente With {.CLIENTE = sCliente}
                .AreaVenta.CLIENTE = sCliente
                .DatosConfig.CUSTOMERNO = sCliente
                Dim oServicios As New ServiciosVentanaEspera(eServicios.eObtenerDatosClienteIntegrados)
                oServicios.Ejecutar()
                GetType(Utilidades).GetMethod("BuscaNoticiaEmergente", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, Nothing)
                Dim oEmergente As ValuePair = .AreaVenta.noticiaEmergente
                Return {CStr(oServicios.CODIGO_RETORNO), .AreaVenta.LINKPROMO, .DatosConfig.DIRECCIONCONTACTO.FIRSTNAME, If(oEmergente Is Nothing, "", oEmergente.id & "|" & oEmergente.name)}.Concat(.AreaVenta.noticias.Select(Function(n) n.id & "|" & n.name)).ToArray()
            End With
        End Function

        ''' <summary>
        ''' The offer check ActualizarOfertaOFFLine makes every 15 minutes (code 3) for client 10001
        ''' with a local offer of date dOferta: the code and the rows it brings.
        ''' </summary>
        Public Function ComprobarOferta(ByVal dOferta As Date) As Integer()
            Model.ModelLocator.GetInstance().ci = Globalization.CultureInfo.CurrentCulture
            Dim oOferta As New clsOferta With {.CLIENTE = "10001", .SECTOR = "00", .CANAL_DIST = "10", .ORG_VENTA = "1000", .TIPO_MONTURA = "", .FECHA_OFT = dOferta}
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eActualizacionOferta_sinServicio, Oferta:=oOferta)
            oServicios.Ejecutar()
            Return {oServicios.CODIGO_RETORNO, oOferta.GetType().GetProperties().Where(Function(p) p.Name.StartsWith("listOFT_")).Sum(Function(p) CType(p.GetValue(oOferta), ICollection).Count)}
        End Function

        ''' <summary>Pruebas.ConservarAppSettings in this domain.</summary>
        Public Sub ConservarAppSettings()
            Pruebas.ConservarAppSettings()
        End Sub

        ''' <summary>
        ''' Mono finds the contract of a configured endpoint by reading every type of every loaded
        ''' assembly, and the application's WPF types do not load here: the application's contracts
        ''' are handed to its cache instead. .NET has no such cache and needs nothing.
        ''' </summary>
        Public Sub PrepararContratosWcf()
            Const PRIVADO As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
            Dim tConfig As Type = GetType(ServiceModel.ChannelFactory).Assembly.GetType("System.ServiceModel.Configuration.ConfigUtil")
            If tConfig Is Nothing OrElse tConfig.GetField("cached_named_config_types", PRIVADO) Is Nothing Then Return
            Dim tNombrado As Type = tConfig.Assembly.GetType("System.ServiceModel.Configuration.NamedConfigType")
            Dim oAplicacion As Reflection.Assembly = GetType(ServiciosVentanaEspera).Assembly
            Dim aTipos As Type()
            Try
                aTipos = oAplicacion.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                aTipos = ex.Types
            End Try
            CType(tConfig.GetField("cached_assemblies", PRIVADO).GetValue(Nothing), IList).Add(oAplicacion)
            For Each tTipo As Type In aTipos.Where(Function(t) t IsNot Nothing AndAlso t.IsInterface)
                Dim oContrato = CType(Attribute.GetCustomAttribute(tTipo, GetType(ServiceModel.ServiceContractAttribute)), ServiceModel.ServiceContractAttribute)
                If oContrato Is Nothing OrElse String.IsNullOrEmpty(oContrato.ConfigurationName) Then Continue For
                Dim oNombrado As Object = Activator.CreateInstance(tNombrado, True)
                tNombrado.GetProperty("Category").SetValue(oNombrado, [Enum].ToObject(tNombrado.GetProperty("Category").PropertyType, 1))
                tNombrado.GetProperty("Name").SetValue(oNombrado, oContrato.ConfigurationName)
                tNombrado.GetProperty("Type").SetValue(oNombrado, tTipo)
                CType(tConfig.GetField("cached_named_config_types", PRIVADO).GetValue(Nothing), IList).Add(oNombrado)
            Next
        End Sub

        ''' <summary>
        ''' For a function that calls both kinds of service (the client data of code 9): the
        ''' contracts and the appSettings as for either alone, then the WCF client endpoints, which
        ''' Mono's web configuration lacks as well, back in its client section on their bindings'
        ''' defaults. .NET keeps them.
        ''' </summary>
        Public Sub PrepararAsmxYWcf()
            Dim oClientes = CType(System.Configuration.ConfigurationManager.GetSection("system.serviceModel/client"), ServiceModel.Configuration.ClientSection)
            PrepararContratosWcf()
            ConservarAppSettings()
            Dim oWeb = CType(System.Configuration.ConfigurationManager.GetSection("system.serviceModel/client"), ServiceModel.Configuration.ClientSection)
            If oWeb Is oClientes Then Return
            For Each e As ServiceModel.Configuration.ChannelEndpointElement In oClientes.Endpoints
                oWeb.Endpoints.Add(New ServiceModel.Configuration.ChannelEndpointElement With {.Address = e.Address, .Contract = e.Contract, .Binding = e.Binding, .Name = e.Name})
            Next
        End Sub
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        iAsmx = PuertoLibre()
        Dim iWcf As Integer = PuertoLibre(), iTcp As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iAsmx, iWcf, iTcp)
        sConfig = ConfiguracionAplicacion("ServiciosTests", iAsmx, iWcf, iTcp)
    End Sub

    ''' <summary>The application's own configuration with the lab server's ports moved to these, in a temporary file.</summary>
    Friend Shared Function ConfiguracionAplicacion(ByVal sNombre As String, ByVal iAsmx As Integer, ByVal iWcf As Integer, ByVal iTcp As Integer) As String
        Dim sFichero As String = Path.Combine(Path.GetTempPath(), sNombre & iWcf & ".config")
        File.WriteAllText(sFichero, File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Alroza.exe.config")).
            Replace("127.0.0.1:8731/", "127.0.0.1:" & iAsmx & "/").Replace("127.0.0.1:8732/", "127.0.0.1:" & iWcf & "/").Replace("127.0.0.1:8733/", "127.0.0.1:" & iTcp & "/"))
        Return sFichero
    End Function

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Kill()
        File.Delete(sConfig)
    End Sub

    ''' <summary>
    ''' Each test gets a domain of its own, so that its session and configuration start afresh,
    ''' prepared for WCF calls or, with bAsmx, for ASMX ones too (see LlamadasServicio).
    ''' </summary>
    Private Function Llamadas(Optional ByVal bAsmx As Boolean = False) As LlamadasServicio
        Descargar()
        Dim oLlamadas As LlamadasServicio = EnDominio(Of LlamadasServicio)("Servicios", sConfig, oDominio)
        If bAsmx Then oLlamadas.PrepararAsmxYWcf() Else oLlamadas.PrepararContratosWcf()
        Return oLlamadas
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    <Test()> Public Sub Cambio_de_clave_por_la_ventana_de_espera_llega_al_servicio_WCF()
        Dim oLlamadas As LlamadasServicio = Llamadas()
        ' seed.xml: 10002/abcd. A wrong current password gets the lab's SAP code.
        Assert.AreEqual(CInt(eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta), oLlamadas.Ejecutar(eServicios.eCambioPassword, "0000010002", "dcba", "nueva"))
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eCambioPassword, "0000010002", "abcd", "nueva"))
    End Sub

    <Test()> Public Sub Cambio_forzado_tras_una_clave_temporal_pide_la_clave_temporal()
        Dim oLlamadas As LlamadasServicio = Llamadas()
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eClientesCrearPwdTemporal, "20001", "", ""))
        ' The lab mails the temporary password; the stand-in writes it on its console.
        Dim sLinea As String
        Do
            sLinea = oServidor.StandardOutput.ReadLine()
        Loop Until sLinea.StartsWith("Temporary password for 20001 ")
        ' PopUpCambioContrasena sends the password Login signed in with; a key made from the client
        ' code and the clock is a wrong one.
        Dim iSal As Integer = Math.Abs(Now.Hour - Now.AddDays(-1).Day + Now.Month)
        Assert.AreEqual(CInt(eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta), oLlamadas.Ejecutar(eServicios.eCambioPassword, "0000020001", "*21" & iSal, "nueva20001"))
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eCambioPassword, "0000020001", sLinea.Substring(sLinea.LastIndexOf(": ") + 2), "nueva20001"))
    End Sub

    ''' <summary>
    ''' The terms of use CondicionesView2 downloads at sign-in (as UTF-8 text) and the documents the
    ''' configuration tab and the main window open: every lab-server address of the texts, here on
    ''' the test's port.
    ''' </summary>
    <Test()> Public Sub Condiciones_de_uso_y_documentos_de_los_textos_los_sirve_el_laboratorio()
        Dim aDirecciones As String() = Resources.Strings.ResourceManager.GetResourceSet(Globalization.CultureInfo.InvariantCulture, True, True).
            Cast(Of DictionaryEntry)().Select(Function(e) TryCast(e.Value, String)).Where(Function(s) s IsNot Nothing AndAlso s.StartsWith("http://127.0.0.1:8731/")).ToArray()
        Assert.That(aDirecciones, Has.Member(Resources.Strings.url_condiciones_alroza_new).And.Member(Resources.Strings.url_condiciones_lorsarex_new))
        Using oWeb As New WebClient
            For Each sDireccion As String In aDirecciones
                Assert.IsNotEmpty(Text.Encoding.UTF8.GetString(oWeb.DownloadData(sDireccion.Replace(":8731/", ":" & iAsmx & "/"))), sDireccion)
            Next
        End Using
    End Sub

    <Test()> Public Sub Datos_del_cliente_traen_su_banner_y_sus_noticias_con_su_texto()
        ' 10001 has one news row, a pop-up one (seed.xml): the panel lists it, and both show its text,
        ' accents as the lab wrote them.
        Dim aNoticias As String() = Llamadas(True).CargarDatosYNoticias("10001")
        Assert.AreEqual(5, aNoticias.Length)
        Assert.AreEqual("0", aNoticias(0))
        Using oWeb As New WebClient
            Assert.IsNotEmpty(oWeb.DownloadString(aNoticias(1).Replace(":8731/", ":" & iAsmx & "/")))
        End Using
        Assert.AreEqual("Óptica", aNoticias(2))
        Assert.AreEqual(aNoticias(3), aNoticias(4))
        StringAssert.Contains("lentes orgánicas", aNoticias(4))
        ' 10002 has no news, so no pop-up; nor has an unknown client, which gets the lab's refusal, not
        ' an exception.
        aNoticias = Llamadas(True).CargarDatosYNoticias("10002")
        Assert.AreEqual({"0", "Visión", ""}, {aNoticias(0), aNoticias(2), aNoticias(3)})
        Assert.AreEqual(4, aNoticias.Length)
        aNoticias = Llamadas(True).CargarDatosYNoticias("99999")
        Assert.AreEqual({CStr(CInt(eErrores.enumERROR)), ""}, {aNoticias(0), aNoticias(3)})
    End Sub

    <Test()> Public Sub Comprobacion_de_oferta_al_dia_no_trae_filas()
        Dim dLaboratorio As Date = CDate(Semilla().Element("clsOferta").Element("FECHA_NVA").Value)
        Dim oLlamadas As LlamadasServicio = Llamadas()
        Assert.AreEqual({0, 0}, oLlamadas.ComprobarOferta(dLaboratorio))
        ' A local offer a day older gets the lab's.
        Assert.Greater(oLlamadas.ComprobarOferta(dLaboratorio.AddDays(-1))(1), 0)
    End Sub

    <Test()> Public Sub Correo_de_sugerencias_llega_al_laboratorio()
        Assert.AreEqual(0, Llamadas().EnviarCorreo("Sugerencias", "Más filtros en mis pedidos."))
    End Sub

    <Test()> Public Sub Condiciones_de_recogida_aceptadas_quedan_en_los_datos_del_cliente()
        Assert.AreEqual({"0", "X"}, Llamadas().AceptarCondicionesRecogida())
    End Sub

    ''' <summary>
    ''' A proxy between the program and the lab that asks for its credentials (407) or refuses
    ''' (403): the sign-ins (codes 0 and 180) and the temporary password (220) report it by its
    ''' code, which the sign-in screen turns into the proxy or certificates message.
    ''' </summary>
    <Test()> Public Sub Error_HTTP_del_proxy_llega_con_su_codigo_al_inicio_de_sesion()
        Dim iPuerto As Integer = PuertoLibre(), iEstado As Integer
        Dim oProxy As New HttpListener
        oProxy.Prefixes.Add("http://127.0.0.1:" & iPuerto & "/")
        oProxy.Start()
        Dim oHilo As New Threading.Thread(Sub()
                                              Try
                                                  Do
                                                      Dim oContexto As HttpListenerContext = oProxy.GetContext()
                                                      oContexto.Request.InputStream.CopyTo(Stream.Null)
                                                      oContexto.Response.StatusCode = iEstado
                                                      oContexto.Response.Close()
                                                  Loop
                                              Catch ex As Exception
                                              End Try
                                          End Sub) With {.IsBackground = True}
        oHilo.Start()
        Dim sConfigProxy As String = ConfiguracionAplicacion("ServiciosProxy", iPuerto, iPuerto, PuertoLibre())
        Try
            For Each iEstado In {407, 403}
                For Each iCodigo As Integer In {eServicios.eLogin, eServicios.eLoginOFT, eServicios.eClientesCrearPwdTemporal}
                    Dim oLlamadas As LlamadasServicio = NuevasLlamadas(Of LlamadasServicio)("ServiciosProxy", sConfigProxy, oDominio, iCodigo <> eServicios.eClientesCrearPwdTemporal)
                    Assert.AreEqual(iEstado, oLlamadas.Ejecutar(iCodigo, "10001", "1234", ""), "código " & iCodigo)
                Next
            Next
        Finally
            oProxy.Stop()
            File.Delete(sConfigProxy)
        End Try
    End Sub

End Class
