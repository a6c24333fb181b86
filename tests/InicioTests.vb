Imports NUnit.Framework
Imports System.Configuration
Imports System.IO
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The sign-in and Inicio jobs as Login, MainView and their pop-ups run them, against the stand-in
''' lab server (stubs/LabServer) in a domain of its own (GalleRenTests.Servidor, so that an order
''' can be moved back in time), with the application's own configuration on the server's ports:
''' the terms of use, the session, the access request's checks, the representative's customers,
''' the saves of the customer's data, mailbox and favourites read back by code 9, the usage
''' records, the contact form, the pop-up notice and the initial order list.
''' </summary>
<TestFixture()> Public Class InicioTests

    Private oDominio, oDominioServidor As AppDomain
    Private oServidor As GalleRenTests.Servidor
    Private sConfig, sDatos, sXdg As String

    ''' <summary>The screens' calls, in a domain whose configuration points at the server.</summary>
    Public Class Llamadas
        Inherits ServiciosTests.LlamadasServicio

        Private ReadOnly oModelo As Model.ModelLocator = Model.ModelLocator.GetInstance()

        ''' <summary>Login's check of the terms of sAplicacion (MiraSiHaAceptatCondicions), after recording their acceptance when bAceptar.</summary>
        Public Function CondicionesAceptadas(ByVal sCliente As String, ByVal sAplicacion As String, ByVal bAceptar As Boolean) As Boolean
            Dim oWS As New WSAlrozaSOAP.Service1 With {.Url = ConfigurationManager.AppSettings("UrlWsAlrozaSOAP")}
            Dim iCodigo As Integer = -99, sCondiciones As String = ""
            If bAceptar Then oWS.GuardaRegistreAceptacioCondicionsALROZA("WS_USER_PLACEHOLDER", "WS_PASSWORD_PLACEHOLDER", sCliente.PadLeft(10, "0"c), Utilidades.sDameIPLocal, iCodigo, sAplicacion, sCondiciones, "", "ES")
            Return CBool(oWS.MiraSiHaAceptatCondicions("WS_USER_PLACEHOLDER", "WS_PASSWORD_PLACEHOLDER", sCliente.PadLeft(10, "0"c), iCodigo, sAplicacion, sCondiciones, "", "ES"))
        End Function

        ''' <summary>Login_Loaded's session check (ValriRia MantenerSesionActiva).</summary>
        Public Function SesionActiva(ByVal sCliente As String) As String
            Return New ValriRia.Service1 With {.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}.MantenerSesionActiva(sCliente)
        End Function

        ''' <summary>The keep-alive Login's timer sends every 15 s.</summary>
        Public Function Saludo() As String
            Return New WSAlrozaSOAP.Service1 With {.Url = ConfigurationManager.AppSettings("UrlWsAlrozaSOAP")}.HelloWorld()
        End Function

        ''' <summary>
        ''' A sales representative's sign-in (code 0), then, his type being "1", his customers (code
        ''' 8) as PopupElegirCliente lists them: the type, then "CLIENTE (NOMBRE CIUDAD)" each.
        ''' </summary>
        Public Function ClientesDelComercial(ByVal sCliente As String, ByVal sClave As String) As String()
            Assert.AreEqual(0, Ejecutar(eServicios.eLogin, sCliente, sClave, ""))
            Dim sTipo As String = oModelo.Cliente.TIPO
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eListaClientes)))
            Return {sTipo}.Concat(oModelo.Cliente.LISTA.Select(Function(c) c.CLIENTE & " (" & c.NOMBRE & " " & c.CIUDAD & ")")).ToArray()
        End Function

        ''' <summary>The client's data as IniciamosAplicacion loads them (code 9): the code.</summary>
        Private Function Cargar(ByVal sCliente As String) As Integer
            oModelo.Cliente = New clsCliente With {.CLIENTE = sCliente}
            oModelo.AreaVenta.CLIENTE = sCliente
            oModelo.DatosConfig.CUSTOMERNO = sCliente
            Return Codigo(New ServiciosVentanaEspera(eServicios.eObtenerDatosClienteIntegrados))
        End Function

        ''' <summary>
        ''' What code 9 brings of the client's data: the contact's e-mail and city, the mail sent
        ''' (NEW_MAIL), MiBuzon's delivery and course boxes and first address, and the favourites.
        ''' </summary>
        Public Function DatosGuardados(ByVal sCliente As String) As String()
            Assert.AreEqual(0, Cargar(sCliente))
            With oModelo.DatosConfig
                Return {.DIRECCIONCONTACTO.E_MAIL, .DIRECCIONCONTACTO.CITY, .NEW_MAIL, .MAIL_REPARTO, .MAIL_CURSO, .email_1.EMAIL, String.Join(",", .listaFavoritos.Select(Function(f) f.JER_EDI_NET))}
            End With
        End Function

        ''' <summary>
        ''' The contact's city and e-mail saved as DatosOptica and the e-mail registration pop-up
        ''' save them (the e-mail also in NEW_MAIL, code 5): the code.
        ''' </summary>
        Public Function GuardarDatos(ByVal sCliente As String, ByVal sCorreo As String, ByVal sCiudad As String) As Integer
            Assert.AreEqual(0, Cargar(sCliente))
            With oModelo.DatosConfig
                .DIRECCIONCONTACTO.CITY = sCiudad
                .DIRECCIONCONTACTO.E_MAIL = sCorreo
                .NEW_MAIL = .DIRECCIONCONTACTO.E_MAIL
            End With
            Return Codigo(New ServiciosVentanaEspera(eServicios.eConfiguracionGuardar))
        End Function

        ''' <summary>MiBuzon's boxes ("X" ticked) and first address, saved by its Aceptar (code 150): the code.</summary>
        Public Function GuardarMiBuzon(ByVal sCliente As String, ByVal sReparto As String, ByVal sCurso As String, ByVal sCorreo As String) As Integer
            Assert.AreEqual(0, Cargar(sCliente))
            With oModelo.DatosConfig
                .MAIL_REPARTO = sReparto : .MAIL_CURSO = sCurso : .email_1.EMAIL = sCorreo
            End With
            Return Codigo(New ServiciosVentanaEspera(eServicios.eGuardaMailMiBuzon))
        End Function

        ''' <summary>
        ''' A lens moved to the favourites as btnAñadirFavorito does, then Guardar (code 160), or,
        ''' with bATodos, "Establecer favoritos a todos": the code.
        ''' </summary>
        Public Function GuardarFavorito(ByVal sCliente As String, ByVal sLente As String, ByVal bATodos As Boolean) As Integer
            Assert.AreEqual(0, Cargar(sCliente))
            oModelo.DatosConfig.listaFavoritos.Add(New clsFavoritos With {.Activado = True, .JER_EDI_NET = sLente, .SELECCION = False, .KUNNR = oModelo.DatosConfig.CLIENTESAP})
            Return Codigo(New ServiciosVentanaEspera(eServicios.eGuardaFavoritos, precalibrado:=bATodos, oObjetoGenerico1:=oModelo.DatosConfig.listaFavoritos, oObjetoGenerico2:=oModelo.AreaVenta))
        End Function

        ''' <summary>
        ''' The usage records of a session, sign-in and log-out as Login and MainView write them,
        ''' then the log-out's EnviarRegistroUsos: the rows in the local table before, the code, the
        ''' rows after.
        ''' </summary>
        Public Function EnviarRegistroUsos(ByVal sCliente As String) As Integer()
            oModelo.Cliente = New clsCliente With {.CLIENTE = sCliente}
            Dim oBD As New Model.clsSQLite(sCliente)
            oBD.CrearBD()
            oBD.Cerrar()
            Utilidades.GuardaRegistroUsos(sCliente, "", "LOGIN", Now, Now, "INICIO APLICACION", "Login.xaml.vb")
            Utilidades.GuardaRegistroUsos(sCliente, "", "MAINVIEW", Now, Now, "Salir de Alroza", "MainView.xaml.vb")
            Dim Filas = Function() CType(oBD.EjecutarObtenerTabla("SELECT * FROM REGISTRO_USOS"), DataTable).Rows.Count
            Dim iAntes As Integer = Filas()
            Return {iAntes, Servicios.ServicioClientes.EnviarRegistroUsos(), Filas()}
        End Function

        ''' <summary>
        ''' Contacto's Enviar: the session kept alive, then the form as enviaCorreoSRI builds it (one
        ''' topic with one reason, the contact address, the details, the subject and an attached
        ''' file, its content in base64): the lab's answer code.
        ''' </summary>
        Public Function EnviarContacto(ByVal sCliente As String, ByVal sFichero As String) As String
            oModelo.Cliente = New clsCliente With {.CLIENTE = sCliente}
            oModelo.DatosConfig.CUSTOMERNO = sCliente
            Dim oWS As New ValriRia.Service1 With {.Url = ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA"), .Timeout = 60000}
            oWS.MantenerSesionActiva(sCliente)
            Dim oFormulario As New ValriRia.clsFormIncidencia With {
                .aFicheros = {New ValriRia.clsFichero With {.sNombre = Path.GetFileName(sFichero), .Contenido = Text.Encoding.UTF8.GetBytes(Convert.ToBase64String(File.ReadAllBytes(sFichero)))}},
                .Peticiones = {New ValriRia.clsPeticion With {.sTema = "Consulta", .Motivos = {New ValriRia.clsMotivo With {.sMotivo = "Consulta Pedido", .sValor = "0039000001"}}}},
                .sCodigoCliente = sCliente, .sEmailContacto = "optica.sol@example.com", .sObservaciones = "¿Cuándo llega el pedido?", .sRefIncidencia = "Pedido", .sTipo_form = "1"}
            Return oWS.EnviarMail2SRI("", oFormulario, oModelo.DatosConfig.CLIENTESAP, True, "es-ES").sRetorno
        End Function

        ''' <summary>
        ''' NoticiaEmergenteView's Aceptar with "no volver a mostrar" ticked, on the pop-up notice code
        ''' 9 brought: the service's code; the notice goes once it succeeds.
        ''' </summary>
        Public Function NoVolverAMostrar(ByVal sCliente As String) As Integer
            CargarDatosYNoticias(sCliente)
            Dim icodError As Integer = Servicios.ServicioClientes.ModificarNoticiaEmergente(oModelo.AreaVenta, oModelo.AreaVenta.noticiaEmergente.oObjetoACargar.NUMNOTICIA, "")
            If icodError = GenericError.NO_ERROR Then oModelo.AreaVenta.noticiaEmergente = Nothing
            Return icodError
        End Function

        ''' <summary>
        ''' Inicio's recent orders as Utilidades.BuscamosPedidos loads them (code 10), newest first:
        ''' each order's number, state and tracking link, and the lenses of its route tooltip
        ''' (btnEstado_ToolTipOpening).
        ''' </summary>
        Public Function PedidosInicio(ByVal sCliente As String) As String()
            oModelo.Cliente = New clsCliente With {.CLIENTE = sCliente}
            oModelo.AreaVenta = New clsClienteAreaVenta With {.ORG_VENTA = "1000", .CANAL_DIST = "10", .SECTOR = "00"}
            Utilidades.IniciamosPedidosListaInicio()
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.ePedidos)))
            With oModelo.PedidosListaInicio
                Return .listLISTAPEDIDOS.Select(Function(p) p.PEDIDO & " " & p.ESTADO & " " & p.url_tracking & " " &
                    String.Join(",", .listLISTARUTAPEDIDOS.Where(Function(r) r.REF_PEDIDO = p.REF_PEDIDO).OrderBy(Function(r) r.LENTE).Select(Function(r) r.LENTE))).ToArray()
            End With
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre(), iTcp As Integer = PuertoLibre()
        sConfig = ServiciosTests.ConfiguracionAplicacion("InicioTests", iAsmx, iWcf, iTcp)
        oServidor = EnDominio(Of GalleRenTests.Servidor)("LabServer", sConfig, oDominioServidor)
        oServidor.Arrancar(iAsmx, iWcf, iTcp)
        sDatos = NuevaCarpetaDatos(sXdg)
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        AppDomain.Unload(oDominioServidor)
        File.Delete(sConfig)
        BorrarCarpetaDatos(sDatos, sXdg)
    End Sub

    ''' <summary>A fresh domain, readied for the ASMX proxies (and the WCF ones after them) or for WCF alone (see ServiciosTests.LlamadasServicio).</summary>
    Private Function Nuevas(Optional ByVal bAsmx As Boolean = True) As Llamadas
        Descargar()
        Dim oLlamadas As Llamadas = EnDominio(Of Llamadas)("Inicio", sConfig, oDominio)
        If bAsmx Then oLlamadas.PrepararAsmxYWcf() Else oLlamadas.PrepararContratosWcf()
        Return oLlamadas
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    Private Shared Function Semilla(ByVal sCliente As String) As XElement
        Return Pruebas.Semilla().Elements("Client").Single(Function(c) CStr(c.Attribute("Code")) = sCliente)
    End Function

    <Test()> Public Sub Condiciones_de_uso_aceptadas_no_se_vuelven_a_pedir()
        Dim oLlamadas As Llamadas = Nuevas()
        Assert.IsFalse(oLlamadas.CondicionesAceptadas("10002", "Alroza", False))
        Assert.IsTrue(oLlamadas.CondicionesAceptadas("10002", "Alroza", True))
        Assert.IsTrue(oLlamadas.CondicionesAceptadas("10002", "Alroza", False))
        ' Those of MedCare are asked for apart.
        Assert.IsFalse(oLlamadas.CondicionesAceptadas("10002", "LorsaRex", False))
    End Sub

    ''' <summary>
    ''' Login_Loaded skips the password while the lab keeps the client's session: not before the
    ''' sign-in, nor for an unknown user, whose sign-in gets the lab's 500.
    ''' </summary>
    <Test()> Public Sub Sesion_activa_solo_tras_entrar_y_no_para_un_usuario_inexistente()
        Dim oLlamadas As Llamadas = Nuevas()
        Assert.AreEqual("KO", oLlamadas.SesionActiva("10002"))
        Assert.AreEqual(CInt(eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetNoExiste), oLlamadas.Ejecutar(eServicios.eLogin, "99999", "1234", ""))
        Assert.AreEqual("KO", oLlamadas.SesionActiva("99999"))
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eLogin, "10002", "abcd", ""))
        Assert.AreEqual("OK", oLlamadas.SesionActiva("10002"))
        Assert.IsNotEmpty(oLlamadas.Saludo())
    End Sub

    ''' <summary>The access request as Login opens it (Tipo 1, its template and subject): what PopupMail's Enviar shows for each field.</summary>
    <Test()> Public Sub Solicitud_de_acceso_pide_direccion_valida_y_mensaje()
        Dim oMail As New Model.MailVO(Resources.Strings.mensaje_solicitud_clave.Replace("{0}", vbCrLf)) With {.Tipo = Model.MailVO.tipoMail.SOLICITAR_ACCESO, .Asunto = Resources.Strings.solicitar_acceso}
        Dim aCampos As String() = {"ConCopia", "Asunto", "Cuerpo"}
        Assert.AreEqual({Resources.Strings.error_email_falta_direccion, Nothing, Resources.Strings.error_email_falta_cuerpo}, aCampos.Select(Function(c) oMail.Item(c)).ToArray())
        oMail.ConCopia = "optica.sol@example"
        oMail.Cuerpo = "Óptica Sol, cliente 10001"
        Assert.AreEqual({Resources.Strings.error_email_direccion_invalida, Nothing, Nothing}, aCampos.Select(Function(c) oMail.Item(c)).ToArray())
        Assert.IsFalse(oMail.IsValid)
        oMail.ConCopia = "optica.sol@example.com"
        Assert.IsTrue(oMail.IsValid)
    End Sub

    <Test()> Public Sub Comercial_elige_entre_sus_clientes()
        Dim aEsperado As String() = {"1"}.Concat(Semilla("20001").Elements("clsZES_DEST_MCIA").Select(
            Function(c) c.Element("CLIENTE").Value & " (" & c.Element("NOMBRE").Value & " " & c.Element("CIUDAD").Value & ")")).ToArray()
        Assert.AreEqual(aEsperado, Nuevas().ClientesDelComercial("20001", "gestor"))
    End Sub

    <Test()> Public Sub Datos_del_cliente_y_correo_registrado_se_guardan()
        Assert.AreEqual(0, Nuevas().GuardarDatos("10002", "compras@vision-norte.example", "Getxo"))
        Dim aDatos As String() = Nuevas().DatosGuardados("10002")
        Assert.AreEqual({"compras@vision-norte.example", "Getxo", "compras@vision-norte.example"}, aDatos.Take(3).ToArray())
    End Sub

    <Test()> Public Sub Mi_buzon_se_guarda()
        Assert.AreEqual(0, Nuevas().GuardarMiBuzon("10001", "X", "", "pedidos@optica-sol.example"))
        Dim aDatos As String() = Nuevas().DatosGuardados("10001")
        Assert.AreEqual({"X", "", "pedidos@optica-sol.example"}, {aDatos(3), "" & aDatos(4), aDatos(5)})
    End Sub

    ''' <summary>
    ''' A lens added to 10001's favourites comes back after theirs; the representative's, set for
    ''' all, reach his customers.
    ''' </summary>
    <Test()> Public Sub Favoritos_se_guardan_y_el_comercial_los_pasa_a_sus_clientes()
        Dim aSemilla As String() = Semilla("10001").Descendants("clsFavoritos").Select(Function(f) f.Element("JER_EDI_NET").Value).ToArray()
        Assert.AreEqual(0, Nuevas().GuardarFavorito("10001", "PR15", False))
        Assert.AreEqual(String.Join(",", aSemilla.Concat({"PR15"})), Nuevas().DatosGuardados("10001")(6))
        Assert.AreEqual(0, Nuevas().GuardarFavorito("20001", "SV15", True))
        Assert.AreEqual("SV15", Nuevas().DatosGuardados("10002")(6))
    End Sub

    <Test()> Public Sub Registro_de_usos_se_envia_al_salir_y_se_vacia()
        Assert.AreEqual({2, 0, 0}, Nuevas(False).EnviarRegistroUsos("10001"))
    End Sub

    <Test()> Public Sub Contacto_llega_al_laboratorio()
        Dim sFichero As String = Path.GetTempFileName()
        File.WriteAllText(sFichero, "Albarán 0039000001")
        Try
            Assert.AreEqual("0", Nuevas().EnviarContacto("10001", sFichero))
        Finally
            File.Delete(sFichero)
        End Try
    End Sub

    <Test()> Public Sub Noticia_que_no_se_vuelve_a_mostrar_no_sale_en_la_siguiente_carga()
        Dim aAntes As String() = Nuevas().CargarDatosYNoticias("10001")
        Assert.IsNotEmpty(aAntes(3))
        Assert.AreEqual(0, Nuevas().NoVolverAMostrar("10001"))
        ' It stays in Inicio's news panel.
        Dim aDespues As String() = Nuevas().CargarDatosYNoticias("10001")
        Assert.AreEqual({"0", ""}, {aDespues(0), aDespues(3)})
        Assert.AreEqual(aAntes.Skip(4), aDespues.Skip(4))
    End Sub

    ''' <summary>
    ''' An order placed a month ago has arrived, with its carrier's tracking; one placed today
    ''' has not left the lab: no tracking. Each route shows its lens.
    ''' </summary>
    <Test()> Public Sub Pedidos_iniciales_con_su_estado_ruta_y_seguimiento()
        Dim sAntiguo As String = NuevasLlamadas(Of LabServerTests.Llamadas)("Inicio", sConfig, oDominio, False).EnviarPedido("L", "SV15")(1)
        oServidor.MesAnterior(sAntiguo)
        Dim sNuevo As String = NuevasLlamadas(Of LabServerTests.Llamadas)("Inicio", sConfig, oDominio, False).EnviarPedido("L", "PR15")(1)
        Dim sSeguimiento As String = String.Format(Pruebas.Semilla().Element("Transporte").Attribute("Tracking").Value, sAntiguo)
        Dim aPedidos As String() = Nuevas(True).PedidosInicio("10001")
        Assert.AreEqual(2, aPedidos.Length)
        StringAssert.IsMatch("^" & sNuevo & " \S+  PR15$", aPedidos(0))
        Assert.AreEqual(sAntiguo & " Entregado " & sSeguimiento & " SV15", aPedidos(1))
    End Sub

End Class
