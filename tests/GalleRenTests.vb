Imports NUnit.Framework
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The GalleRen portal against the stand-in lab server (stubs/LabServer), started here on free
''' loopback ports: the manager 20001 signs in as LoginGalleRenControl does, each screen keeps the
''' session alive, the log-out closes it; the invoice search, the pending consumption, the
''' statistics and the points detail go through their wait-window codes, a voucher is renewed as
''' the Bonos screen does and its customer's vouchers reloaded; an invoice opens as a PDF, and the
''' renewal-mailing choice, the password and the e-mail change as Bonos and MiCuenta (WPF views
''' that do not load under Mono) call the portal. Client 10001, one of his
''' customers, has placed two orders, both with anti-reflective treatment: a laboratory
''' progressive lens last month and a stock single-vision one this month.
''' </summary>
<TestFixture()> Public Class GalleRenTests

    Private Const GESTOR As String = "20001"

    Private oDominio, oDominioServidor As AppDomain
    Private sConfig, sConfigSinServidor As String
    Private aPedidos As String()

    ''' <summary>
    ''' The stand-in lab server in a domain of its own (DevolucionesTests runs it in the tests'
    ''' domain), so that an order the program placed can be moved a month back, as time would.
    ''' </summary>
    Public Class Servidor
        Inherits MarshalByRefObject

        Private tStore As Type

        ''' <summary>Starts it on the given ports and returns once it answers.</summary>
        Public Sub Arrancar(ByVal iAsmx As Integer, ByVal iWcf As Integer, ByVal iTcp As Integer)
            tStore = ArrancarLabServerAqui(iAsmx, iWcf, iTcp)
        End Sub

        ''' <summary>An order placed a month earlier, promised for a month earlier too.</summary>
        Public Sub MesAnterior(ByVal sPedido As String)
            SyncLock tStore.GetField("Gate").GetValue(Nothing)
                Dim oFechas = CType(tStore.GetField("OrderDates").GetValue(Nothing), Dictionary(Of clsPedido, Date))
                Dim oPedido As clsPedido = oFechas.Keys.Single(Function(p) p.VBELN = sPedido)
                oFechas(oPedido) = oFechas(oPedido).AddMonths(-1)
                oPedido.listCABOUT(0).FECHA_SAL = oPedido.listCABOUT(0).FECHA_SAL.AddMonths(-1)
            End SyncLock
        End Sub
    End Class

    ''' <summary>The portal's calls, in a domain whose configuration points at the server, with client 10001's session for his orders.</summary>
    Public Class LlamadasGalleRen
        Inherits DevolucionesTests.Llamadas

        Private Function Datos(ByVal sTipoFactura As String, ByVal dDesde As Date, ByVal dHasta As Date) As clsDatosObtenerFacturasIM
            Return New clsDatosObtenerFacturasIM With {
                .sClienteManager = GESTOR, .sSolicitante = "", .org_ventas = "1000", .sCanal = "10", .sSector = "00",
                .dFechaInicio = dDesde, .dFechaFin = dHasta, .sTipoFactura = sTipoFactura,
                .sAlbaran = "", .sPedido = "", .sReferencia = "", .sFactura = "", .sIP = Utilidades.comprobarip()}
        End Function

        Private Function Portal() As ValriRia.Service1
            Return New ValriRia.Service1 With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}
        End Function

        ''' <summary>An order of one right lens with its treatment, as the order screen sends it: its number.</summary>
        Public Function EnviarPedido(ByVal sLente As String, ByVal sTratamiento As String) As String
            Dim oPedido As New clsPedido With {.CLIENTE = "10001", .MODO_FUNCIONAM = "L"}
            oPedido.CABIN.KUNNR = Model.ModelLocator.GetInstance().Cliente.CLIENTESAP
            With oPedido.ojoInDerecho
                .JER_EDI_INET = sLente : .TRATAM1 = sTratamiento : .SIGNO_ESF = "-" : .ESFERA = "1.00"
            End With
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oPedido))
            Return oPedido.VBELN
        End Function

        ''' <summary>
        ''' LoginGalleRenControl.IniciarSesion's call (WCF, type "V"): the result, the sales organisation
        ''' and the renewal-mailing choice returned (MailingIM, which the Bonos box shows).
        ''' </summary>
        Public Function IniciarSesion(ByVal sCodigo As String, ByVal sClave As String) As String
            Dim oDatosCliente As New ClassLibraryAlroza.clsDatosCliente With {.CLIENTE = sCodigo.Trim.ToUpper, .PASSWORD = sClave.Trim}
            Dim sMensaje As String = ""
            Dim oServicio As New ServRefAutenticacion.IwcfAutenticacionClient
            Utilidades.ConfiguracionServicio(oServicio)
            Dim rw As Integer = oServicio.executeChequeaPasswordIM(sMensaje, oDatosCliente, Utilidades.comprobarip, String.Empty, String.Empty, String.Empty, "V")
            oServicio.Close()
            Return rw & ":" & oDatosCliente.ORGANIZACION_VENTAS & ":" & oDatosCliente.SMAILING
        End Function

        ''' <summary>"Guardar Opción" of Bonos (GuardarMailBonos) with the box ticked or not.</summary>
        Public Sub GuardarOpcionMailing(ByVal bMarcada As Boolean)
            Portal().Recibir_mailings_renovacion_bono(GESTOR, IIf(bMarcada, "S", "N"), Utilidades.comprobarip(), "es-ES")
        End Sub

        ''' <summary>"Cambiar clave" of MiCuenta for the manager, new and confirmed alike: the message shown.</summary>
        Public Function CambiarClave(ByVal sClave As String, ByVal sNueva As String) As String
            Dim oRta As ValriRia.clsRespuesta = Portal().CambioPasswordIM(GESTOR, sClave, sNueva, sNueva, "ES", "")
            Return If("" & oRta.Mensaje = "", "OK", oRta.Mensaje)
        End Function

        ''' <summary>"Cambiar email" of MiCuenta for the manager: the message shown.</summary>
        Public Function CambiarEmail(ByVal sEmail As String, ByVal sClave As String) As String
            Return Portal().CambioEmailIM(GESTOR, sEmail, sClave, "E", "").Mensaje
        End Function

        ''' <summary>
        ''' A double-click on an invoice of Facturacion's list: RecuperarFactura of its number. The
        ''' page of the PDF written and opened, as text, or Nothing where the lab's message is shown instead.
        ''' </summary>
        Public Function AbrirFactura(ByVal sFactura As String) As String
            Dim oFactura As ValriRia.clsFicheroFactura = Portal().RecuperarFactura(GESTOR, sFactura, Utilidades.comprobarip, "ES")
            If oFactura.sRetorno <> "OK" Then Return Nothing
            Return Text.Encoding.GetEncoding(1252).GetString(New iTextSharp.text.pdf.PdfReader(oFactura.contenido).GetPageContent(1))
        End Function

        ''' <summary>The keep-alive every screen's Loaded makes, or the log-out of ViewModelGalleRen.LogOutDesdeFuera.</summary>
        Public Function Sesion(ByVal bLogout As Boolean) As String
            If bLogout Then Return Portal().LogoutIM(GESTOR, Utilidades.comprobarip(), "ES")
            Return Portal().MantenerSesionActiva_IP_IM(GESTOR, Utilidades.comprobarip())
        End Function

        ''' <summary>"Buscar" of Facturacion (code 200) over November and December 2024: each invoice with its type.</summary>
        Public Function BuscarFacturas(ByVal sTipoFactura As String) As String
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarFacturas, oObjetoGenerico2:=Datos(sTipoFactura, New Date(2024, 11, 1), New Date(2024, 12, 31)))
            oServicios.Ejecutar()
            Dim aFacturas = CType(oServicios.OBJETO_GENERICO1, ValriRia.clsFactura())
            If aFacturas Is Nothing Then Return oServicios.CODIGO_RETORNO & ":"
            Return oServicios.CODIGO_RETORNO & ":" & String.Join(",", aFacturas.Select(Function(f) f.FACTURA & "/" & f.TIPO_FACTURA))
        End Function

        ''' <summary>
        ''' "Calcular consumo" (code 201): the figure shown, the delivery notes listed, then the
        ''' printout of the first as btnImprimeAlbaran asks for it (its answer and customer).
        ''' </summary>
        Public Function CalcularConsumo() As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGalleRenCalcularConsumo, oObjetoGenerico2:=Datos("", Today, Today))
            oServicios.Ejecutar()
            Dim oRespuesta = CType(oServicios.OBJETO_GENERICO1, ValriRia.respuestaListaFacturas)
            Dim sCliente As String = ""
            Dim oAlbaran = Portal().RecuperarAlbaran(oRespuesta.listaFacturas(0).FACTURA, GESTOR, sCliente, "YOUR_WS_USER", "YOUR_WS_PASSWORD", Utilidades.comprobarip, "ES")
            Return {oRespuesta.Respuesta.sRetorno}.Concat(oRespuesta.listaFacturas.Select(Function(f) f.FACTURA)).Concat({oAlbaran.sRetorno & "/" & sCliente}).ToArray()
        End Function

        ''' <summary>
        ''' The statistics of the months from dDesde to dHasta as buscarEstadisticas2 asks for them:
        ''' the consumption and supplement rows (code 202) as "levels year-month=pieces", the order
        ''' modes as mode=percentage and the returns, then the service figures (code 203) of each
        ''' month as orders/on time/late from stock and from the laboratory.
        ''' </summary>
        Public Function BuscarEstadisticas(ByVal dDesde As Date, ByVal dHasta As Date) As String()
            Dim oDatos As clsDatosObtenerFacturasIM = Datos("", dDesde, dHasta)
            Dim oConsumo As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarEstadisticas, oObjetoGenerico2:=oDatos)
            oConsumo.Ejecutar()
            Dim oServicio As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarEstadisticasServicio, oObjetoGenerico2:=oDatos)
            oServicio.Ejecutar()
            Dim oEstadisticas = CType(oConsumo.OBJETO_GENERICO1, ValriRia.clsRespuestaEstadisticas)
            Dim aMeses As ValriRia.cls_ZES_STATISTICS_SERV() = CType(oServicio.OBJETO_GENERICO1, ValriRia.clsRespuestaEstadisticaServicio).LISTASERVICIO
            Return oEstadisticas.LISTACONSUMOS.Concat(oEstadisticas.LISTASUPLEMENTOS).Select(Function(f) f.IM_NIVEL1 & " / " & f.IM_NIVEL2 & " " & f.ANY_CNS & "-" & f.MES_CNS & "=" & f.PZA_MES).Concat(
                {String.Join(",", oEstadisticas.LISTAMODOPEDIDO.Select(Function(m) m.BSARK & "=" & m.PORCENTAJE)), oEstadisticas.DEVOLUCIONES}).Concat(
                aMeses.Select(Function(m) String.Join("/", m.SERVICIO_PACK, m.CUMPLE_PACK, m.DEMORAS_PACK, m.SERVICIO_LAB, m.CUMPLE_LAB, m.DEMORAS_LAB))).ToArray()
        End Function

        ''' <summary>
        ''' "Renovar bono" of Renovar_Bonos for a customer's voucher (the IP it sends aside), then the
        ''' customer's vouchers as its customer combo reloads them: the new voucher, then the vouchers
        ''' of the renewal combo (ListaBonosCliIM) and of the chart (ListaBonosIM), with what each has consumed.
        ''' </summary>
        Public Function RenovarBono(ByVal sCliente As String, ByVal sBono As String) As String()
            Dim oRta = Portal().RenovarBonoCliente(GESTOR, "1000", "10", "00", sBono, Utilidades.comprobarip(), "ES", sCliente)
            With Model.ModelLocator.GetInstance()
                .CodigoIM = GESTOR
                Utilidades.BuscaListaBonosCLiIM(sCliente)
                Return {oRta.bonoRenovado.BONO, String.Join(",", .ListaBonosCliIM.Select(Function(b) b.BONO)), String.Join(",", .ListaBonosIM.Select(Function(b) b.BONO & "/" & b.CANTIDAD_CONSUMIDA))}
            End With
        End Function

        ''' <summary>The points detail of one voucher (code 205): customer/voucher/points of each row.</summary>
        Public Function BuscarPuntos(ByVal sBono As String) As String
            Dim oDatos As clsDatosObtenerFacturasIM = Datos("", Today, Today)
            oDatos.sFactura = sBono
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarDetallesPuntosBonos, oObjetoGenerico1:=New ValriRia.respuestaListaDetallePuntosBonos, oObjetoGenerico2:=oDatos)
            oServicios.Ejecutar()
            Dim oRespuesta = CType(oServicios.OBJETO_GENERICO1, ValriRia.respuestaListaDetallePuntosBonos)
            Return oServicios.CODIGO_RETORNO & ":" & String.Join(",", oRespuesta.listaRespuestaDetallePuntosBonos.Select(Function(p) p.CLIENTE & "/" & p.BONO & "/" & p.PUNTOS))
        End Function
    End Class

    Private Function Configuracion(ByVal iAsmx As Integer, ByVal iWcf As Integer) As String
        Dim sFichero As String = Path.Combine(Path.GetTempPath(), "GalleRenTests" & iAsmx & ".config")
        File.WriteAllText(sFichero,
            "<configuration><appSettings>" &
            "<add key=""URLWebServiceBRIDAVIA"" value=""http://127.0.0.1:" & iAsmx & "/ValriRia.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" /><add key=""EntornoAppConfig"" value=""PRUEBAS"" />" &
            "</appSettings><system.serviceModel><client>" &
            String.Concat({"Autenticacion", "EnviarPedido", "BuscarPedido"}.Select(Function(s) "<endpoint address=""http://127.0.0.1:" & iWcf & "/ServRef" & s & """ binding=""basicHttpBinding"" contract=""ServRef" & s & ".Iwcf" & s & """ />")) &
            "</client></system.serviceModel></configuration>")
        Return sFichero
    End Function

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        sConfig = Configuracion(iAsmx, iWcf)
        ' The same portal on a port where nothing listens.
        sConfigSinServidor = Configuracion(PuertoLibre(), iWcf)
        Dim oServidor As Servidor = EnDominio(Of Servidor)("LabServer", sConfig, oDominioServidor)
        oServidor.Arrancar(iAsmx, iWcf, PuertoLibre())

        Dim oLlamadas As LlamadasGalleRen = Nuevas(False)
        aPedidos = {oLlamadas.EnviarPedido("SV15", "AR"), oLlamadas.EnviarPedido("PR15", "AR")}
        oServidor.MesAnterior(aPedidos(1))
        Descargar()
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        AppDomain.Unload(oDominioServidor)
        File.Delete(sConfig)
        File.Delete(sConfigSinServidor)
    End Sub

    ''' <summary>
    ''' A fresh domain for each step, its WCF contracts at hand or its configuration kept for the
    ''' ASMX proxy: under Mono the first ASMX proxy of a domain leaves it without its WCF endpoints
    ''' (see ServiciosTests.LlamadasServicio).
    ''' </summary>
    Private Function Nuevas(ByVal bAsmx As Boolean, Optional ByVal sFichero As String = Nothing) As LlamadasGalleRen
        Return NuevasLlamadas(Of LlamadasGalleRen)("GalleRen", If(sFichero, sConfig), oDominio, bAsmx)
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    <Test()> Public Sub Entrada_al_portal_abre_la_sesion_que_mantienen_las_pantallas_y_cierra_el_logout()
        Dim oLlamadas As LlamadasGalleRen = Nuevas(False)
        Assert.AreEqual("-1::", oLlamadas.IniciarSesion(GESTOR, "otra"))
        Assert.AreEqual("0:1000:S", oLlamadas.IniciarSesion(GESTOR, "gestor"))
        oLlamadas.ConservarAppSettings()
        Assert.AreEqual("OK", oLlamadas.Sesion(False))
        Assert.AreEqual("OK", oLlamadas.Sesion(True))
        ' Once closed, every screen sends the manager back to the sign-in.
        Assert.AreEqual("KO", oLlamadas.Sesion(False))
    End Sub

    <Test()> Public Sub Opcion_de_mailing_guardada_es_la_que_da_la_entrada_siguiente()
        For Each bMarcada As Boolean In {False, True}
            Nuevas(True).GuardarOpcionMailing(bMarcada)
            Assert.AreEqual("0:1000:" & If(bMarcada, "S", "N"), Nuevas(False).IniciarSesion(GESTOR, "gestor"))
        Next
    End Sub

    <Test()> Public Sub Clave_cambiada_abre_el_portal_y_cambia_el_correo()
        Dim oCuenta As LlamadasGalleRen = Nuevas(True)
        ' A wrong current password changes neither.
        Assert.AreNotEqual("OK", oCuenta.CambiarClave("otra", "nueva"))
        Assert.AreEqual("OK", oCuenta.CambiarClave("gestor", "nueva"))
        Assert.AreNotEqual("OK", oCuenta.CambiarEmail("laura.perez@example.com", "gestor"))
        Assert.AreEqual("OK", oCuenta.CambiarEmail("laura.perez@example.com", "nueva"))
        Dim oEntrada As LlamadasGalleRen = Nuevas(False)
        Assert.AreEqual({"-1::", "0:1000:S"}, {oEntrada.IniciarSesion(GESTOR, "gestor"), oEntrada.IniciarSesion(GESTOR, "nueva")})
        Assert.AreEqual("OK", Nuevas(True).CambiarClave("nueva", "gestor"))
    End Sub

    <Test()> Public Sub Factura_abierta_es_el_pdf_de_su_numero()
        Dim oLlamadas As LlamadasGalleRen = Nuevas(True)
        Dim sPagina As String = oLlamadas.AbrirFactura("F2024002")
        StringAssert.Contains("F2024002", sPagina)
        StringAssert.DoesNotContain("F2024001", sPagina)
        ' A number the lab does not have opens nothing.
        Assert.IsNull(oLlamadas.AbrirFactura("F2099001"))
    End Sub

    <Test()> Public Sub Busqueda_de_cargos_encuentra_los_cargos_de_los_clientes_del_gestor()
        Assert.AreEqual(CInt(eErrores.enumOK) & ":F2024001/C,F2024002/C", Nuevas(True).BuscarFacturas("C"))
    End Sub

    <Test()> Public Sub Busqueda_de_facturas_sin_servidor_devuelve_excepcion_y_ninguna_lista()
        Assert.AreEqual(CInt(eErrores.enumEXCEPCION) & ":", Nuevas(True, sConfigSinServidor).BuscarFacturas("T"))
    End Sub

    <Test()> Public Sub Consumo_actual_es_el_importe_de_los_albaranes_pendientes_que_se_imprimen_por_su_numero()
        ' Two lenses at the seed's 30.00, with 21 % VAT; the first delivery note goes to client 10001.
        Assert.AreEqual({(2 * 30 * 1.21D).ToString("0.00")}.Concat(aPedidos).Concat({"OK/10001"}).ToArray(), Nuevas(True).CalcularConsumo())
    End Sub

    <Test()> Public Sub Estadisticas_por_familia_linea_y_mes_con_tratamientos_modos_devoluciones_y_servicio()
        ' Today client 10001 returns last month's progressive, which left the lab after the day promised.
        Nuevas(False).CrearDevolucion(aPedidos(1), "D", "DGA")
        Dim dEste As New Date(Today.Year, Today.Month, 1), dAnterior As Date = dEste.AddMonths(-1)
        Dim sEste As String = dEste.ToString("yyyy-MM"), sAnterior As String = dAnterior.ToString("yyyy-MM")
        Assert.AreEqual({"(M1) Monofocal orgánica / (M1.SV15) Monofocal 1.5 " & sEste & "=1", "(P1) Progresiva orgánica / (P1.PR15) Progresiva 1.5 " & sAnterior & "=1",
                         "(TR) Tratamientos / (TR.AR) Antirreflejante " & sAnterior & "=1", "(TR) Tratamientos / (TR.AR) Antirreflejante " & sEste & "=1",
                         "L=100", "1", "0/0/0/1/0/1", "1/1/0/0/0/0"}, Nuevas(True).BuscarEstadisticas(dAnterior, dEste))
        ' A month without orders or returns.
        Assert.AreEqual({"", "0", "0/0/0/0/0/0"}, Nuevas(True).BuscarEstadisticas(dAnterior.AddMonths(-1), dAnterior.AddMonths(-1)))
    End Sub

    <Test()> Public Sub Bono_renovado_sale_en_la_lista_de_renovacion_y_en_la_grafica_sin_consumo()
        Dim aRenovado As String() = Nuevas(True).RenovarBono("10001", "B1001")
        Assert.AreEqual({"B1001," & aRenovado(0), "B1001/37," & aRenovado(0) & "/0"}, aRenovado.Skip(1).ToArray())
    End Sub

    <Test()> Public Sub Detalle_de_puntos_por_la_ventana_de_espera_da_los_del_bono_pedido()
        Assert.AreEqual(CInt(eErrores.enumOK) & ":10001/B1001/2,10001/B1001/1", Nuevas(True).BuscarPuntos("B1001"))
    End Sub

End Class
