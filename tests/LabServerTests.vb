Imports NUnit.Framework
Imports System.IO
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' The lab's jobs as the screens run them against the stand-in lab server (stubs/LabServer),
''' started here as its own process on free loopback ports from its seed.xml: the sign-in, the
''' offer download into the local database, sending an order and opening it, prescriptions, my
''' bevels (shapes) and pickups, each through the wait-window code or the Servicios function its
''' screen calls, as client 10001, in a domain whose configuration points the proxies at the server.
''' </summary>
<TestFixture()> Public Class LabServerTests

    Private Const CLIENTE As String = "10001"

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig, sDatos, sXdg As String

    ''' <summary>The screens' calls, in the session DevolucionesTests.Llamadas leaves (client 10001, sales area 1000/10/00).</summary>
    Public Class Llamadas
        Inherits DevolucionesTests.Llamadas

        Private ReadOnly oModelo As Model.ModelLocator = Model.ModelLocator.GetInstance()
        ' Not ReadOnly: EnviarPedido takes it ByRef and the lab's answer replaces it.
        Private oPedido As New clsPedido With {.CLIENTE = CLIENTE}

        ''' <summary>
        ''' The offer download as ActualizarOfertaOFFLine joins it: the date of the local offer,
        ''' the service (code 3), then the new offer into the database under its own date. Gives
        ''' the code, the stored date and the lenses of OFT_LENTES.
        ''' </summary>
        Public Function DescargarOferta() As String()
            ' The culture Login leaves, which the download sets on its thread.
            oModelo.ci = Globalization.CultureInfo.CurrentCulture
            Dim oBD As New Model.clsSQLite(CLIENTE)
            oBD.CrearBD()
            Dim oOferta As New clsOferta With {.CLIENTE = CLIENTE, .SECTOR = oModelo.AreaVenta.SECTOR, .CANAL_DIST = oModelo.AreaVenta.CANAL_DIST, .ORG_VENTA = oModelo.AreaVenta.ORG_VENTA, .TIPO_MONTURA = ""}
            Utilidades.bBuscaFechaOfertaEnBDD(oOferta.FECHA_OFT)
            Dim iCodigo As Integer = Codigo(New ServiciosVentanaEspera(eServicios.eActualizacionOferta_sinServicio, Oferta:=oOferta))
            oOferta.FECHA_OFT = oOferta.FECHA_NVA
            oBD.InformamosOfertaBD(oOferta)
            Dim dFecha As Date
            oBD.get_INFO_ALROZA(eTipoConsultaBD.etafSELECT_Fecha, dFecha, "")
            Dim tLentes As DataTable = oBD.EjecutarObtenerTabla("SELECT JER_EDI_NET FROM OFT_LENTES ORDER BY JER_EDI_NET")
            oBD.Cerrar()
            Return {CStr(iCodigo), dFecha.ToString("yyyy-MM-dd")}.Concat(tLentes.Rows.Cast(Of DataRow).Select(Function(f) CStr(f(0)))).ToArray()
        End Function

        ''' <summary>
        ''' The order as the order screen leaves it: the header (reference sReferencia, recipient
        ''' 10011), the right lens at -1.00, the left one, if given, at +2.00, and a frame of the brands
        ''' database, RIVA R-100 of calibre 52 and bridge 18.
        ''' </summary>
        Protected Function Rellenar(ByVal oOrden As clsPedido, ByVal sReferencia As String, ByVal sDerecha As String, Optional ByVal sIzquierda As String = "") As clsPedido
            With oOrden.CABIN
                .KUNNR = oModelo.Cliente.CLIENTESAP : .AUGRU = "INET" : .REF_CLIENT = sReferencia : .KUNWE = "10011"
            End With
            With oOrden.ojoInDerecho
                .JER_EDI_INET = sDerecha : .SIGNO_ESF = "-" : .ESFERA = "1.00"
            End With
            If sIzquierda <> "" Then
                With oOrden.ojoInIzquierdo
                    .JER_EDI_INET = sIzquierda : .SIGNO_ESF = "+" : .ESFERA = "2.00"
                End With
            End If
            With oOrden.CABFRM
                .ORIGEN_DATOS = "M" : .MARCA = "RIVA" : .MODELO = "R-100" : .CALIBRE = "52" : .PUENTE = "18"
            End With
            Return oOrden
        End Function

        ''' <summary>
        ''' An order as the order screen shows it: the header's reference and recipient, the frame's
        ''' data origin, brand, model, calibre and bridge, and each eye's lens and sphere.
        ''' </summary>
        Protected Shared Function Ver(ByVal oOrden As clsPedido) As String()
            Return {Trim(oOrden.CABIN.REF_CLIENT & " " & oOrden.CABIN.KUNWE), Trim(String.Join(" ", oOrden.CABFRM.ORIGEN_DATOS, oOrden.CABFRM.MARCA, oOrden.CABFRM.MODELO, oOrden.CABFRM.CALIBRE, oOrden.CABFRM.PUENTE))}.
                Concat(oOrden.listOJOIN.Select(Function(o) o.ZOJO & " " & o.JER_EDI_INET & " " & o.SIGNO_ESF & o.ESFERA)).ToArray()
        End Function

        ''' <summary>
        ''' One step of the send (mode "V" validates, "L" places it, "A" sends it for review) of the
        ''' order Rellenar gives with the lenses given, as the order screen and the send window call
        ''' ServicioPedidos: the code, the order number and the first SAP message's type and OMA label;
        ''' sReferencia takes the lab's own reference of the order (REF_PEDIDO).
        ''' </summary>
        Public Function EnviarPedido(ByVal sModo As String, ByVal sLente As String, Optional ByVal sIzquierda As String = "", Optional ByRef sReferencia As String = "") As String()
            Rellenar(oPedido, "LabServerTests", sLente, sIzquierda)
            oPedido.MODO_FUNCIONAM = sModo
            Dim iCodigo As Integer = Servicios.ServicioPedidos.EnviarPedido(oPedido)
            Dim oMensaje As clsBAPIRET1 = oPedido.listTRETURN.FirstOrDefault()
            sReferencia = oPedido.REF_PEDIDO
            Return {CStr(iCodigo), "" & oPedido.VBELN, If(oMensaje Is Nothing, "", oMensaje.TYPE & " " & oMensaje.INET_FOCO)}
        End Function

        ''' <summary>
        ''' Opening an order of my orders (code 15) as MisPedidosView builds it from the row: the
        ''' code and the order as the screen then shows it (Ver).
        ''' </summary>
        Public Function RecuperarPedido(ByVal sPedido As String) As String()
            Dim iCodigo As Integer
            Dim oOrden As clsPedido = Abrir(sPedido, iCodigo)
            Return {CStr(iCodigo)}.Concat(Ver(oOrden)).ToArray()
        End Function
        Protected Function Abrir(ByVal sPedido As String, Optional ByRef iCodigo As Integer = 0) As clsPedido
            Dim oServicios As New ServiciosVentanaEspera(eServicios.ePedidosRecuperar, Pedido:=New clsPedido With {.VBELN = sPedido, .SOLICITANTE = CLIENTE, .CLIENTE = CLIENTE, .bVieneDePedido = True})
            iCodigo = Codigo(oServicios)
            Return oServicios.PEDIDO_CARGADO
        End Function

        ''' <summary>guardarReceta: the order Rellenar gives, of lenses SV15 and SV16, as a prescription (code 23).</summary>
        Public Function GuardarReceta(ByVal sReferencia As String) As Integer
            Dim oOrden As clsPedido = Rellenar(New clsPedido With {.CLIENTE = CLIENTE}, sReferencia, "SV15", "SV16")
            Return Codigo(New ServiciosVentanaEspera(eServicios.eRecetasSalvar, Receta:=Utilidades.pedidoToReceta(oOrden)))
        End Function

        ''' <summary>
        ''' AbrirReceta of the saved prescriptions' tab: the row's reference loaded with the tab's
        ''' client (CargarReceta, code 15 with a prescription), turned into an order (recetaToPedido).
        ''' The code and the order as the order screen then shows it (Ver).
        ''' </summary>
        Public Function AbrirReceta(ByVal sReferencia As String) As String()
            Dim oReceta As New clsReceta With {.RECETA = sReferencia, .CLIENTE = New ViewModel.ViewModelRecetas().RecetasListaBusqueda.CLIENTE}
            Dim oServicios As New ServiciosVentanaEspera(eServicios.ePedidosRecuperar, Receta:=oReceta)
            Dim iCodigo As Integer = Codigo(oServicios)
            Return {CStr(iCodigo)}.Concat(Ver(Utilidades.recetaToPedido(oServicios.RECETA_CARGADA))).ToArray()
        End Function

        ''' <summary>The saved prescriptions' search (code 21): their references.</summary>
        Public Function BuscarRecetas() As String()
            Utilidades.IniciamosRecetasListaBusqueda(True)
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eRecetasBusqueda)))
            Return oModelo.RecetasListaBusqueda.listRECETAS.Select(Function(r) r.REF_CLIENT).ToArray()
        End Function

        ''' <summary>BorrarReceta: the ticked rows of the search, in a list of its sales area (code 22).</summary>
        Public Function BorrarReceta(ByVal sReferencia As String) As Integer
            Dim oBusqueda As clsRecetasLista = oModelo.RecetasListaBusqueda
            Dim oLista As New clsRecetasLista With {.CANAL_DIST = oBusqueda.CANAL_DIST, .CLIENTE = oBusqueda.CLIENTE, .ORG_VENTA = oBusqueda.ORG_VENTA, .SECTOR = oBusqueda.SECTOR}
            oLista.listRECETAS = oBusqueda.listRECETAS.Where(Function(r) r.REF_CLIENT = sReferencia).ToList()
            Return Codigo(New ServiciosVentanaEspera(eServicios.eRecetasBorrado, ListaRecetas:=oLista))
        End Function

        ''' <summary>
        ''' A shape of brand and model as GuardarBiselado saves it (code 30) or BorraMiBiselado
        ''' deletes it (code 31).
        ''' </summary>
        Public Function Forma(ByVal iCodigo As Integer, ByVal sMarca As String, ByVal sModelo As String) As Integer
            Dim oForma As New clsForma With {.CLIENTE = CLIENTE, .MARCA = sMarca, .MONTURA = sModelo, .TIPO_MONTURA = "M", .BISEL = "V", .TIPO_TRZDR = "OMA",
                .listFORMAS = New List(Of clsZFORMAS) From {New clsZFORMAS With {.LENTE = "D", .TIPOPUNTOS = "R", .NUMPUNTOS = 4, .PUNTOS = "2600;1925;2600;1925"}}}
            Return Codigo(New ServiciosVentanaEspera(iCodigo, Forma:=oForma))
        End Function

        ''' <summary>obtenerMisBiselados (code 52): brand/model of each saved shape.</summary>
        Public Function MisBiselados() As String()
            oModelo.listaMisBiselados.CLIENTE = oModelo.Cliente.CLIENTE
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eMisBiselados)))
            Return oModelo.listaMisBiselados.listFORMAS_CTE_LIST.Select(Function(f) f.MARCA & "/" & f.ZMONTURA_T).ToArray()
        End Function

        ''' <summary>The mounting pickup of my mailbox (code 19, type "M", origin "I"): the code and the text shown.</summary>
        Public Function SolicitarRecogida() As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.ePedidosSolicitarRecogida, otrosDatos:="M", oObjetoGenerico1:="I", oObjetoGenerico2:=oModelo.Cliente.CLIENTESAP)
            Return {CStr(Codigo(oServicios)), oServicios.MENSAJE_ERROR}
        End Function

        ''' <summary>The pickups made today, as the mailbox reloads them.</summary>
        Public Function RecogidasRealizadas() As String
            Dim sRealizadas As String = "", sDisponibles As String = "", sMensaje As String = ""
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.BuscarNumRecogidas(sRealizadas, sDisponibles, sMensaje, oModelo.AreaVenta.CLIENTE))
            Return sRealizadas
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iAsmx, iWcf, PuertoLibre())

        sDatos = NuevaCarpetaDatos(sXdg)

        Dim sWcf As String = "http://127.0.0.1:" & iWcf & "/ServRef"
        sConfig = Path.Combine(Path.GetTempPath(), "LabServerTests" & iWcf & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""UrlWsAlrozaSOAP"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaSOAP.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" /><add key=""EntornoAppConfig"" value=""PRUEBAS"" />" &
            "<add key=""NombreBD"" value=""alroza.sqlite"" /><add key=""BaseDatosLocal"" value=""SQLite"" />" &
            "</appSettings><system.serviceModel><client>" &
            String.Concat({"ObtenerListaOferta", "ObtenerCabeceraOferta", "EnviarPedido", "RecuperarPedido", "GuardarReceta", "BuscarRecetas", "BorrarRecetas", "RecuperarReceta", "GuardarForma", "BuscarFormas", "BorrarForma", "SolicitarRecogida2"}.Select(
                Function(s) "<endpoint address=""" & sWcf & s & """ binding=""basicHttpBinding"" contract=""ServRef" & s & ".Iwcf" & s & """ />")) &
            "</client></system.serviceModel></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Kill()
        File.Delete(sConfig)
        BorrarCarpetaDatos(sDatos, sXdg)
    End Sub

    ''' <summary>
    ''' A fresh domain for each step: under Mono the first ASMX proxy of a domain leaves it without
    ''' its WCF endpoints (see ServiciosTests.LlamadasServicio).
    ''' </summary>
    Private Function Nuevas(ByVal bAsmx As Boolean) As Llamadas
        Return NuevasLlamadas(Of Llamadas)("LabServer", sConfig, oDominio, bAsmx)
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    <Test()> Public Sub Login_entra_con_la_clave_del_cliente_y_no_con_otra()
        Dim oLlamadas As Llamadas = Nuevas(True)
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eLogin, CLIENTE, "1234", ""))
        Assert.AreEqual(CInt(eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_ClaveAccesoIncorrecta), oLlamadas.Ejecutar(eServicios.eLogin, CLIENTE, "4321", ""))
        ' A blocked account stays blocked with its right password.
        Assert.AreEqual(CInt(eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_UsuarioInternetBloqueado), oLlamadas.Ejecutar(eServicios.eLogin, "10003", "zzzz", ""))
    End Sub

    <Test()> Public Sub Oferta_descargada_queda_en_la_base_de_datos_local()
        Dim oSemilla As XElement = Semilla().Element("clsOferta")
        Dim aEsperado As String() = {"0", CDate(oSemilla.Element("FECHA_NVA").Value).ToString("yyyy-MM-dd")}.Concat(
            oSemilla.Element("listOFT_LENTES").Elements().Select(Function(l) l.Element("JER_EDI_NET").Value).OrderBy(Function(s) s, StringComparer.Ordinal)).ToArray()
        Assert.AreEqual(aEsperado, Nuevas(False).DescargarOferta())
    End Sub

    <Test()> Public Sub Pedido_validado_y_enviado_aparece_en_mis_pedidos()
        Dim aNoGrabados As String() = Nuevas(True).BuscarPedidos(sEstado:="N")
        Dim oLlamadas As Llamadas = Nuevas(False)
        ' Step 1 validates it without an order number; step 2 places it.
        Assert.AreEqual({"0", "", ""}, oLlamadas.EnviarPedido("V", "SV15"))
        Dim aEnviado As String() = oLlamadas.EnviarPedido("L", "SV15")
        Assert.AreEqual("0", aEnviado(0))
        Assert.IsNotEmpty(aEnviado(1))
        ' btnEnviarRevision: step 2 in mode "A" comes back with no order number, which the send
        ' window (pedidoCorrecto) takes as sent for review; my orders lists it among those not
        ' placed (GRABADO "N").
        Assert.AreEqual({"0", "", ""}, oLlamadas.EnviarPedido("A", "SV15"))
        Dim oBusqueda As Llamadas = Nuevas(True)
        Assert.That(oBusqueda.BuscarPedidos(), Has.Member(aEnviado(1)))
        Assert.AreEqual(aNoGrabados.Length + 1, oBusqueda.BuscarPedidos(sEstado:="N").Length)
    End Sub

    <Test()> Public Sub Pedido_enviado_se_abre_con_sus_dos_ojos()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Dim sPedido As String = oLlamadas.EnviarPedido("L", "SV15", "SV16")(1)
        ' What was sent (Rellenar): reference and recipient, the RIVA R-100 frame, SV15 at -1.00 and SV16 at +2.00.
        Assert.AreEqual({"0", "LabServerTests 10011", "M RIVA R-100 52 18", "D SV15 -1.00", "I SV16 +2.00"}, oLlamadas.RecuperarPedido(sPedido))
        ' A number the lab does not know is refused, and the screen still finds a header and a frame to read.
        Assert.AreEqual({"-1", "", ""}, oLlamadas.RecuperarPedido("0099999999"))
    End Sub

    <Test()> Public Sub Paso_1_con_una_lente_fuera_de_la_oferta_devuelve_el_error_SAP_con_su_campo()
        ' The lab answers, and its "E" message comes back on the order, as cargaPaso1 reads it, with
        ' the OMA label that marks the lens field.
        Assert.AreEqual({"0", "", "E LNAM"}, Nuevas(False).EnviarPedido("V", "XX99"))
    End Sub

    <Test()> Public Sub Receta_se_guarda_se_busca_y_se_borra()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual(0, oLlamadas.GuardarReceta("REC-LAB"))
        Assert.That(oLlamadas.BuscarRecetas(), Has.Member("REC-LAB"))
        Assert.AreEqual(0, oLlamadas.BorrarReceta("REC-LAB"))
        Assert.That(oLlamadas.BuscarRecetas(), Has.No.Member("REC-LAB"))
    End Sub

    <Test()> Public Sub Receta_guardada_se_abre_como_pedido()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual(0, oLlamadas.GuardarReceta("REC-ABRIR"))
        ' The order the prescription was saved from (Rellenar), both eyes, header and frame.
        Assert.AreEqual({"0", "REC-ABRIR 10011", "M RIVA R-100 52 18", "D SV15 -1.00", "I SV16 +2.00"}, oLlamadas.AbrirReceta("REC-ABRIR"))
        ' A reference the lab does not hold: CargarReceta shows error_recuperando_receta and opens nothing.
        Assert.AreEqual("-1", oLlamadas.AbrirReceta("REC-NINGUNA")(0))
    End Sub

    <Test()> Public Sub Forma_se_guarda_en_mis_biselados_y_se_borra()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual(0, oLlamadas.Forma(eServicios.eFormasGuardar, "RIVA", "R-100"))
        Assert.That(oLlamadas.MisBiselados(), Has.Member("RIVA/R-100"))
        Assert.AreEqual(0, oLlamadas.Forma(eServicios.eFormasBorrar, "RIVA", "R-100"))
        Assert.That(oLlamadas.MisBiselados(), Has.No.Member("RIVA/R-100"))
    End Sub

    <Test()> Public Sub Recogida_se_solicita_hasta_agotar_las_del_dia()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual({"0", Resources.Strings.solicitar_recogida_positiva}, oLlamadas.SolicitarRecogida())
        Assert.AreEqual("1", oLlamadas.RecogidasRealizadas())
        ' Client 10001 has two a day (seed.xml): the third is refused with the lab's 592.
        oLlamadas.SolicitarRecogida()
        Assert.AreEqual({CStr(CInt(eErrores.enumERROR)), Resources.Strings.solicitar_recogida_negativa}, oLlamadas.SolicitarRecogida())
    End Sub

End Class
