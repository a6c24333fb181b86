Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' My orders and returns as the screens reach them: the wait-window codes run ServicioPedidos
''' against the stand-in lab server (stubs/LabServer), started here on free ports and given
''' three placed orders of client 10001 and a request sent for review; the pickups of the day;
''' the orders a clip places; the returns basket the request dialog saves
''' and the main window reads back; and the lab's promotions, one of them ending today.
''' </summary>
<TestFixture()> Public Class DevolucionesTests

    Private Const CLIENTE As String = "10001"
    Private Const PEDIDO_ANULAR As String = "0039000001"
    Private Const PEDIDO_DEVOLVER As String = "0039000002"
    Private Const PEDIDO_ANTIGUO As String = "0039000003"
    ''' <summary>The reference and the right lens's text the order to return was placed with.</summary>
    Private Const REFERENCIA As String = "GARCIA", LENTE As String = "Monofocal 1.5"
    ''' <summary>The promotion added to the lab's that ends today.</summary>
    Private Const PROMO_HOY As String = "PRHOY"
    ''' <summary>seed.xml: client 10001 has two free pickups a day.</summary>
    Private Const GRATUITAS As Integer = 2

    Private sConfig As String
    Private oDominio As AppDomain

    ''' <summary>The screens' calls, made in a domain whose configuration points at the server.</summary>
    Public Class Llamadas
        Inherits ServiciosTests.LlamadasServicio

        ''' <summary>The session of client 10001, as the sign-in leaves it.</summary>
        Public Sub New()
            With Model.ModelLocator.GetInstance()
                .Cliente = New clsCliente With {.CLIENTE = CLIENTE}
                .AreaVenta = New clsClienteAreaVenta With {.CLIENTE = CLIENTE, .ORG_VENTA = "1000", .CANAL_DIST = "10", .SECTOR = "00"}
            End With
        End Sub

        ''' <summary>
        ''' "Buscar" of my orders as the screen runs it: the dates its pickers leave (the day it
        ''' loaded; the single day dDesde; or, with that one cleared, dDesde to dHasta) and the other
        ''' filters, FijarFechasBusqueda, then code 11. The order numbers listed.
        ''' </summary>
        Public Function BuscarPedidos(Optional ByVal dDesde As Date = Nothing, Optional ByVal dHasta As Date = Nothing, Optional ByVal sEsfera As String = "", Optional ByVal sEstado As String = "T") As String()
            Utilidades.IniciamosPedidosListaBusqueda(True)
            With Model.ModelLocator.GetInstance().PedidosListaBusqueda
                If dDesde <> Nothing Then .FECHA_REC1_HI = dDesde.ToString()
                If dHasta <> Nothing Then .FECHA_REC1_HI = Nothing : .FECHA_REC2_LOW = dDesde.ToString() : .FECHA_REC2_HI = dHasta.ToString()
                .esfera = sEsfera : .GRABADO = sEstado
            End With
            Assert.IsTrue(New ViewModel.ViewModelPedidos().FijarFechasBusqueda())
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.ePedidosBusqueda)))
            Return Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Select(Function(p) p.PEDIDO).ToArray()
        End Function

        ''' <summary>Code 11 as BuscarPedidos runs it, for a client the lab may not have: its code.</summary>
        Public Function CodigoBusquedaDe(ByVal sCliente As String) As Integer
            Model.ModelLocator.GetInstance().Cliente.CLIENTE = sCliente
            Utilidades.IniciamosPedidosListaBusqueda(True)
            Assert.IsTrue(New ViewModel.ViewModelPedidos().FijarFechasBusqueda())
            Return Codigo(New ServiciosVentanaEspera(eServicios.ePedidosBusqueda))
        End Function

        ''' <summary>The promotions the program downloads (DescarregaTotesLesPromos): their codes.</summary>
        Public Function PromocionesDescargadas() As String()
            Dim sMensaje As String = ""
            Assert.AreEqual(eErrores.enumOK, Utilidades.DescarregaTotesLesPromos(sMensaje))
            Return Model.ModelLocator.GetInstance().ListaTodasLasPromos.Select(Function(p) p.PROMO).ToArray()
        End Function

        ''' <summary>The requester of each order of the last search, as the grid shows it.</summary>
        Public Function Solicitantes() As String()
            Return Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Select(Function(p) p.NOMBRE).ToArray()
        End Function

        ''' <summary>
        ''' The leave date promised (FECHA_SAL) of each order of the last search with the client's
        ''' reference given, as the grid shows it, marked "con demora" where the order leaves the lab
        ''' (FECHA_SRV) after it, as GalleRen counts it.
        ''' </summary>
        Public Function Salidas(ByVal sReferencia As String) As String()
            Return Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Where(Function(p) p.REF_CLIENTE = sReferencia).
                Select(Function(p) p.FECHA_SAL.ToString("yyyy-MM-dd") & If(p.FECHA_SRV.Date > p.FECHA_SAL.Date, " con demora", "")).ToArray()
        End Function

        ''' <summary>The orders of the last search the return dialog takes (AbrirDevolucionPedido: DEVOL_POSIBLE set).</summary>
        Public Function Devolvibles() As String()
            Return Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Where(Function(p) Not String.IsNullOrEmpty(p.DEVOL_POSIBLE)).Select(Function(p) p.PEDIDO).ToArray()
        End Function

        ''' <summary>Each order of the last search with its state, as the grid shows it.</summary>
        Public Function Estados() As String()
            Return Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Select(Function(p) p.PEDIDO & " " & p.ESTADO).ToArray()
        End Function

        ''' <summary>
        ''' The reasons the return dialog offers for each lens of an order, right then left (codes
        ''' joined by spaces, returns then checks): the reasons as its constructor loads them, the
        ''' row as my orders lists it, that lens ticked. The search, an ASMX call, goes last.
        ''' </summary>
        Public Function MotivosOfrecidos(ByVal sPedido As String) As String()
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.ObtenerListaTodosLosMotivos())
            ConservarAppSettings()
            BuscarPedidos()
            Dim oFila As clsZLISTPEDIDOS = Model.ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.First(Function(p) p.PEDIDO = sPedido)
            Dim oMotivos As clsMotivosLista = Model.ModelLocator.GetInstance().MotivosLista
            Return {True, False}.Select(Function(bDerecho)
                                            oFila.SELECCION_OD = bDerecho
                                            oFila.SELECCION_OI = Not bDerecho
                                            Return String.Join(" ", Utilidades.MotivosDevolucionAplicables(oMotivos.listLISTAMOTIVOS, oFila).Concat(
                                                Utilidades.MotivosDevolucionAplicables(oMotivos.listLISTAMOTIVOS_COMPROBACIONES, oFila)).Select(Function(m) m.MOTIVO))
                                        End Function).ToArray()
        End Function

        ''' <summary>
        ''' The bin of my orders: anulability (code 18), then, where the lab lets it, the
        ''' cancellation (code 17): its code, enumERROR where the screen is told it can't be.
        ''' </summary>
        Public Function AnularPedido(ByVal sPedido As String) As Integer
            Dim oConsulta As New ServiciosVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, Pedido:=New clsPedido With {.VBELN = sPedido, .CLIENTE = CLIENTE})
            Assert.AreEqual(0, Codigo(oConsulta))
            ' The wait window hands the answered order back to the screen.
            Dim oPedido As clsPedido = oConsulta.PEDIDO_CARGADO
            If Not oPedido.BORRABLE Then Return eErrores.enumERROR
            Dim oFila As New clsZLISTPEDIDOS With {.PEDIDO = sPedido, .KUNNR = CLIENTE}
            Return Codigo(New ServiciosVentanaEspera(eServicios.ePedidosBorrar, Pedido:=oPedido, oLista:=New List(Of clsZLISTPEDIDOS) From {oFila}))
        End Function

        ''' <summary>One basket row submitted (code 210): the return offer number, "" when the lab refuses it.</summary>
        Public Function CrearDevolucion(ByVal sPedido As String, ByVal sLentes As String, ByVal sMotivo As String) As String
            Dim oDevolucion As New clsDevolucion With {.CLIENTE = CLIENTE, .NUMPEDIDO = sPedido, .LENTES = sLentes, .MOTIVO = sMotivo, .OBSERVACIONES = "", .OFERTADEVOLUCION = "", .FECHACLIENTE = Today}
            Codigo(New ServiciosVentanaEspera(eServicios.eDevolucionesCrear, oObjetoGenerico1:=oDevolucion))
            Return oDevolucion.OFERTADEVOLUCION
        End Function

        ''' <summary>The returns search (code 211): the return offer numbers listed.</summary>
        Public Function BuscarDevoluciones() As String()
            Utilidades.IniciamosDevolucionesListaBusqueda(True)
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eDevolucionesBuscar)))
            Return Model.ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES.Select(Function(d) d.OFEDEV).ToArray()
        End Function

        ''' <summary>A return of the last search: its reason, the reason's text and the check mark.</summary>
        Public Function Devolucion(ByVal sOferta As String) As String()
            Dim oDevolucion As clsZES_IT_LIST_DEVOL = Model.ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES.First(Function(d) d.OFEDEV = sOferta)
            Return {oDevolucion.MOTDEV, oDevolucion.DESCRIPCION_MOTIVO, oDevolucion.ES_COMPROBACION}
        End Function

        ''' <summary>
        ''' What a return document (prints 4 and 7) shows for a return of the last search: its
        ''' order recovered by number alone (code 15), then the client's reference and, per eye, the
        ''' lens and treatment returned, "X" for an eye that is not.
        ''' </summary>
        Public Function Impreso(ByVal sOferta As String) As String()
            Dim o As clsZES_IT_LIST_DEVOL = Model.ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES.First(Function(d) d.OFEDEV = sOferta)
            Dim oServicios As New ServiciosVentanaEspera(eServicios.ePedidosRecuperar, Pedido:=New clsPedido With {.VBELN = o.VBELN})
            Assert.AreEqual(0, Codigo(oServicios))
            Dim lPedido As clsPedido = oServicios.PEDIDO_CARGADO
            Dim OD As String = Resources.Strings.OD, OI As String = Resources.Strings.OI, ODyOI As String = OD & "," & OI
            Return {lPedido.CABIN.REF_CLIENT, If(o.OJO = OD Or o.OJO = ODyOI, lPedido.ojoOutDerecho.TXT_LENT & "/" & lPedido.ojoOutDerecho.TXT_TRAT, "X"),
                    If(o.OJO = OI Or o.OJO = ODyOI, lPedido.ojoOutIzquierdo.TXT_LENT & "/" & lPedido.ojoOutIzquierdo.TXT_TRAT, "X")}
        End Function

        ''' <summary>The recipient chooser's entries as code 9 loads them for the client: their codes, the chooser's values.</summary>
        Public Function Destinatarios() As String()
            With Model.ModelLocator.GetInstance()
                .DatosConfig.CUSTOMERNO = CLIENTE
                Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eObtenerDatosClienteIntegrados)))
                Return .AreaVenta.listDESTINATARIOS.Select(Function(d) d.CLIENTE).ToArray()
            End With
        End Function

        ''' <summary>The pickups panel (RecogidaView.BuscaRecogida), which asks with the signed-in client: "made/available".</summary>
        Public Function RecogidasEnPantalla() As String
            Dim sEfectuadas As String = "", sGratuitas As String = "", sTexto As String = ""
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.BuscarNumRecogidas(sEfectuadas, sGratuitas, sTexto, Model.ModelLocator.GetInstance().AreaVenta.CLIENTE))
            Return sEfectuadas & "/" & Math.Max(0, CInt(Val(sGratuitas) - Val(sEfectuadas)))
        End Function

        ''' <summary>
        ''' The pickup of the returns for one recipient, as Tramitar's loop (and the warranty pickup
        ''' for the recipient chosen) asks for it: the count asked with the recipient, "made/free",
        ''' then "?" where it asks about the free ones used up; the pickup (code 19, "G", origin
        ''' "I"), its code; and whether BuscarRecogida then finds one at the recipient's.
        ''' </summary>
        Public Function RecogidaDevolucion(ByVal sDestinatario As String) As String
            Dim sRealizadas As String = "", sGratuitas As String = "", sTexto As String = "", sRecogida As String = ""
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.BuscarNumRecogidas(sRealizadas, sGratuitas, sTexto, sDestinatario))
            Dim iCodigo As Integer = Codigo(New ServiciosVentanaEspera(eServicios.ePedidosSolicitarRecogida, otrosDatos:="G", oObjetoGenerico1:="I", oObjetoGenerico2:=sDestinatario))
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.BuscarRecogida(sRecogida, sTexto, sDestinatario))
            Return sRealizadas & "/" & sGratuitas & If(Val(sGratuitas) - Val(sRealizadas) <= 0, "?", "") & " " & iCodigo & " " & (sRecogida <> "")
        End Function

        ''' <summary>
        ''' One unit of a clip as enviarClips sends it, its own order (mode "L") with the clip's EAN
        ''' in the frame and in the header served alone: the order number and the type of the lab's
        ''' first message, which the clip's line of the send window shows.
        ''' </summary>
        Public Function EnviarClip(ByVal sEAN As String) As String()
            Dim oClip As New clsPedido With {.CLIENTE = CLIENTE, .MODO_FUNCIONAM = "L"}
            oClip.listCABFRM.Clear()
            With oClip.CABFRM
                .ORIGEN_DATOS = "G" : .EAN11 = sEAN : .MARCA = "RIVA" : .MODELO = "CLIP-SOL" : .COLOR_TXT = "VERDE"
            End With
            With oClip.CABIN
                .KUNNR = Model.ModelLocator.GetInstance().Cliente.CLIENTESAP : .KUNWE = CLIENTE : .SERVIR_GAFA = "X" : .EAN11 = sEAN
            End With
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oClip))
            Return {"" & oClip.VBELN, oClip.listTRETURN.Select(Function(m) m.TYPE).FirstOrDefault()}
        End Function

        ''' <summary>The stock of an EAN as the second pair's check reads it (code 61): its code and the units left.</summary>
        Public Function Existencias(ByVal sEAN As String) As String
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eComprobarDispSegundaGafa, sEAN11:=sEAN)
            Return Codigo(oServicios) & " " & oServicios.EXISTENCIA
        End Function

        ''' <summary>Cancelling a listed return (code 212).</summary>
        Public Function BorrarDevolucion(ByVal sOferta As String) As Integer
            Return Codigo(New ServiciosVentanaEspera(eServicios.eDevolucionesBorrar, CodigoClienteSAP:=CLIENTE, otrosDatos:=sOferta))
        End Function

        ''' <summary>The anulability query of the bin (code 18) for an order number: its code.</summary>
        Public Function ConsultarAnulabilidad(ByVal sPedido As String) As Integer
            Return Codigo(New ServiciosVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, Pedido:=New clsPedido With {.VBELN = sPedido, .CLIENTE = CLIENTE}))
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        Dim tStore As Type = ArrancarLabServerAqui(iAsmx, iWcf, PuertoLibre())

        ' The client's orders as the order service keeps them: one placed today, which the lab
        ' still lets cancel, one placed yesterday with a monofocal lens per eye (the right one
        ' treated), one placed ten days ago, and a request sent today for review.
        Dim oPedidos = CType(tStore.GetField("Orders").GetValue(Nothing), List(Of clsPedido))
        Dim oFechas = CType(tStore.GetField("OrderDates").GetValue(Nothing), Dictionary(Of clsPedido, Date))
        For Each sPedido As String In {PEDIDO_ANULAR, PEDIDO_DEVOLVER, PEDIDO_ANTIGUO, ""}
            Dim oPedido As New clsPedido With {.VBELN = sPedido, .CLIENTE = CLIENTE, .YEAR = Today.Year, .REF_PEDIDO = If(sPedido = "", "39000004", sPedido.TrimStart("0"c)), .MODO_FUNCIONAM = If(sPedido = "", "A", "L")}
            If sPedido = PEDIDO_DEVOLVER Then
                oPedido.listOJOIN = New List(Of clsZES_OJO_INPUT) From {
                    New clsZES_OJO_INPUT With {.ZOJO = "D", .JER_EDI_INET = "SV15", .SIGNO_ESF = "-", .ESFERA = "2.00", .TRATAM1 = "AR"},
                    New clsZES_OJO_INPUT With {.ZOJO = "I", .JER_EDI_INET = "SV15", .SIGNO_ESF = "-", .ESFERA = "1.50"}}
                oPedido.listOJOOUT = oPedido.listOJOIN.Select(Function(o) New clsZES_OJO_OUTPUT With {.ZOJO = o.ZOJO, .TXT_LENT = LENTE, .TXT_TRAT = o.TRATAM1}).ToList()
                oPedido.CABIN.REF_CLIENT = REFERENCIA
            End If
            oPedidos.Add(oPedido)
            oFechas(oPedido) = Now.AddDays(If(sPedido = PEDIDO_DEVOLVER, -1, If(sPedido = PEDIDO_ANTIGUO, -10, 0)))
        Next

        ' A promotion of the lab that ends today: its end day has no time part.
        CType(tStore.GetField("Seed").GetValue(Nothing), XElement).Element("Promos").Add(New XElement("clsZUNL_PROM_PROMO",
            New XElement("PROMO", PROMO_HOY), New XElement("EFECTO", "2"), New XElement("ESTADO", "V"),
            New XElement("FECHA_INI", Today.AddDays(-7).ToString("s")), New XElement("FECHA_FIN", Today.ToString("s"))))

        Dim sWcf As String = "http://127.0.0.1:" & iWcf & "/"
        sConfig = Path.Combine(Path.GetTempPath(), "DevolucionesTests" & iWcf & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""UrlWsAlrozaSOAP"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaSOAP.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" /><add key=""EntornoAppConfig"" value=""PRUEBAS"" />" &
            "</appSettings><system.serviceModel><client>" &
            String.Concat({"BorrarPedido", "BuscarAnulPedido", "BuscarPedido", "SolicitarRecogida2", "RecuperarPedido", "EnviarPedido", "ComprobarDispSegundaGafa",
                           "ObtenerDatosClienteIntegrado", "InfoBonos"}.Select(Function(s) "<endpoint address=""" & sWcf & "ServRef" & s & """ binding=""basicHttpBinding"" contract=""ServRef" & s & ".Iwcf" & s & """ />")) &
            "</client></system.serviceModel></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        File.Delete(sConfig)
    End Sub

    ''' <summary>
    ''' A fresh domain for each step: under Mono the first ASMX proxy of a domain leaves it without its
    ''' WCF endpoints (see ServiciosTests.LlamadasServicio), so the ASMX search and the WCF calls
    ''' run in domains of their own.
    ''' </summary>
    Private Function Nuevas(ByVal bAsmx As Boolean) As Llamadas
        Return NuevasLlamadas(Of Llamadas)("Devoluciones", sConfig, oDominio, bAsmx)
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    <Test()> Public Sub Pedido_aun_en_el_laboratorio_no_se_devuelve_y_se_anula()
        ' Placed today, it has not left the lab: my orders offer no return for it and the lab
        ' refuses one; yesterday's stock order left today and is offered.
        Dim oLlamadas As Llamadas = Nuevas(True)
        Assert.That(oLlamadas.BuscarPedidos(), Has.Member(PEDIDO_ANULAR))
        Assert.That(oLlamadas.Devolvibles(), Has.Member(PEDIDO_DEVOLVER).And.No.Member(PEDIDO_ANULAR))
        Assert.IsEmpty(Nuevas(False).CrearDevolucion(PEDIDO_ANULAR, "D", "01"))
        Assert.AreEqual(0, Nuevas(False).AnularPedido(PEDIDO_ANULAR))
        Assert.That(Nuevas(True).BuscarPedidos(), Has.No.Member(PEDIDO_ANULAR))
    End Sub

    <Test()> Public Sub Mis_pedidos_se_buscan_por_las_fechas_de_la_pantalla()
        ' As the screen loads: the week up to today. The names keep their accents.
        Dim oLlamadas As Llamadas = Nuevas(True)
        Assert.That(oLlamadas.BuscarPedidos(), Has.Member(PEDIDO_DEVOLVER).And.No.Member(PEDIDO_ANTIGUO))
        Assert.That(oLlamadas.Solicitantes(), Has.All.EqualTo("Óptica Sol"))
        ' A single day searches the week up to it; a range, every day in it.
        Assert.AreEqual({PEDIDO_ANTIGUO}, oLlamadas.BuscarPedidos(Today.AddDays(-10)))
        Assert.That(oLlamadas.BuscarPedidos(Today.AddDays(-12), Today), Has.Member(PEDIDO_ANTIGUO).And.Member(PEDIDO_DEVOLVER))
        ' Yesterday's stock order left the lab today; the one of ten days ago has been delivered.
        Assert.That(oLlamadas.Estados(), Has.Member(PEDIDO_DEVOLVER & " Enviado").And.Member(PEDIDO_ANTIGUO & " Entregado"))
    End Sub

    <Test()> Public Sub Mis_pedidos_se_filtran_por_esfera_y_estado()
        Dim oLlamadas As Llamadas = Nuevas(True)
        Assert.AreEqual({PEDIDO_DEVOLVER}, oLlamadas.BuscarPedidos(sEsfera:="-2,00"))
        ' The request sent for review has no order number yet.
        Assert.AreEqual({""}, oLlamadas.BuscarPedidos(sEstado:="N"))
        Assert.That(oLlamadas.BuscarPedidos(sEstado:="S"), Has.No.Member("").And.Member(PEDIDO_DEVOLVER))
        ' A search the lab refuses is an error, which the screen shows, not an empty list.
        Assert.AreEqual(CInt(eErrores.enumERROR), Nuevas(True).CodigoBusquedaDe("99999"))
    End Sub

    <Test()> Public Sub Devolucion_se_crea_con_el_motivo_del_dialogo_se_busca_y_se_anula()
        ' Either lens of a monofocal: the reasons for any lens and the check reason, and the
        ' treatment one for the treated right lens; never the progressive one.
        Dim aMotivos As String() = Nuevas(False).MotivosOfrecidos(PEDIDO_DEVOLVER)
        Assert.AreEqual({"01 02 DGA", "01 DGA"}, aMotivos)
        Dim oLlamadas As Llamadas = Nuevas(False)
        Dim sOferta As String = oLlamadas.CrearDevolucion(PEDIDO_DEVOLVER, "D", aMotivos(0).Split(" "c)(1))
        Dim sComprobacion As String = oLlamadas.CrearDevolucion(PEDIDO_DEVOLVER, "I", aMotivos(1).Split(" "c)(1))
        Assert.IsNotEmpty(sOferta)
        Assert.That(oLlamadas.BuscarDevoluciones(), Has.Member(sOferta))
        ' Each comes back with its reason's text; a check reason marks a check.
        Assert.AreEqual({"02", "Defecto del tratamiento", ""}, oLlamadas.Devolucion(sOferta))
        Assert.AreEqual({"DGA", "Comprobar la graduación", "S"}, oLlamadas.Devolucion(sComprobacion))
        ' Its documents find the order by its number alone; gone from the lab, it can no longer be cancelled.
        Assert.AreEqual({REFERENCIA, LENTE & "/AR", "X"}, oLlamadas.Impreso(sOferta))
        Assert.AreEqual(CInt(eErrores.enumERROR), oLlamadas.AnularPedido(PEDIDO_DEVOLVER))
        Assert.AreEqual(0, oLlamadas.BorrarDevolucion(sComprobacion))
        Assert.AreEqual(0, oLlamadas.BorrarDevolucion(sOferta))
        Assert.That(oLlamadas.BuscarDevoluciones(), Has.No.Member(sOferta))
        ' A second cancellation of the same return is refused.
        Assert.AreNotEqual(0, oLlamadas.BorrarDevolucion(sOferta))
    End Sub

    <Test()> Public Sub Recogidas_del_dia_cuentan_para_el_cliente_en_todos_sus_destinatarios()
        ' The chooser offers the client's addresses as code 9 brings them (an ASMX call beside a WCF client).
        Pruebas.Descargar(oDominio)
        Dim oLlamadas As Llamadas = EnDominio(Of Llamadas)("Devoluciones", sConfig, oDominio)
        oLlamadas.PrepararAsmxYWcf()
        Dim aDestinatarios As String() = oLlamadas.Destinatarios()
        Assert.AreEqual({CLIENTE, "10011", "10012"}, aDestinatarios)
        ' A pickup for each, as Tramitar's loop asks for them: each waits at its own address, and
        ' each counts for the client, whether asked with a recipient or by the panel with the
        ' client; past the free ones the next is asked about first, and refused.
        For i As Integer = 0 To aDestinatarios.Length - 1
            Assert.AreEqual(i & "/" & Math.Max(0, GRATUITAS - i), oLlamadas.RecogidasEnPantalla())
            Assert.AreEqual(i & "/" & GRATUITAS & If(i < GRATUITAS, " 0 True", "? " & CInt(eErrores.enumERROR) & " False"), oLlamadas.RecogidaDevolucion(aDestinatarios(i)))
        Next
    End Sub

    <Test()> Public Sub Clip_sale_de_sus_existencias_y_no_con_un_EAN_desconocido()
        ' seed.xml: the clip-on of collection M04; the EAN of no frame at all.
        Const CLIP As String = "8412345000035", DESCONOCIDO As String = "0000000000000"
        Dim oLlamadas As Llamadas = Nuevas(False)
        Dim iQuedan As Integer = CInt(oLlamadas.Existencias(CLIP).Split(" "c)(1))
        Dim aPedido As String() = oLlamadas.EnviarClip(CLIP)
        Assert.IsNotEmpty(aPedido(0))
        Assert.IsNull(aPedido(1))
        Assert.AreEqual("0 " & (iQuedan - 1), oLlamadas.Existencias(CLIP))
        ' An EAN the lab doesn't know places no order: the clip's line gets the lab's error.
        Assert.AreEqual({"", "E"}, oLlamadas.EnviarClip(DESCONOCIDO))
    End Sub

    <Test()> Public Sub Cesta_de_devoluciones_se_guarda_y_se_recupera()
        With Model.ModelLocator.GetInstance()
            Dim oCliente As clsCliente = .Cliente, oCesta As List(Of clsZES_IT_LIST_DEVOL) = .listaDevolucionesCesta
            .Cliente = New clsCliente With {.CLIENTE = "CestaTest"}
            .listaDevolucionesCesta = New List(Of clsZES_IT_LIST_DEVOL) From {
                New clsZES_IT_LIST_DEVOL With {.VBELN = PEDIDO_DEVOLVER, .OJO = "OD", .MOTDEV = "DGA", .SELECCION = True}}
            Utilidades.PersistenciaCestaDevoluciones()
            .listaDevolucionesCesta = New List(Of clsZES_IT_LIST_DEVOL)
            Utilidades.recuperaPersistenciaCestaDevoluciones()
            Assert.AreEqual(1, .listaDevolucionesCesta.Count)
            Assert.AreEqual(PEDIDO_DEVOLVER, .listaDevolucionesCesta(0).VBELN)
            Assert.AreEqual("DGA", .listaDevolucionesCesta(0).MOTDEV)
            Assert.IsTrue(.listaDevolucionesCesta(0).SELECCION)
            .Cliente = oCliente
            .listaDevolucionesCesta = oCesta
        End With
    End Sub

    <Test()> Public Sub Cesta_de_devoluciones_recupera_una_referencia_con_acentos()
        With Model.ModelLocator.GetInstance()
            Dim oCliente As clsCliente = .Cliente, oCesta As List(Of clsZES_IT_LIST_DEVOL) = .listaDevolucionesCesta
            .Cliente = New clsCliente With {.CLIENTE = "CestaAcentosTest"}
            .listaDevolucionesCesta = New List(Of clsZES_IT_LIST_DEVOL) From {
                New clsZES_IT_LIST_DEVOL With {.VBELN = PEDIDO_DEVOLVER, .OJO = "OD", .REF_CLIENTE = "Peña Óptica"}}
            Utilidades.PersistenciaCestaDevoluciones()
            .listaDevolucionesCesta = New List(Of clsZES_IT_LIST_DEVOL)
            Utilidades.recuperaPersistenciaCestaDevoluciones()
            Assert.AreEqual("Peña Óptica", .listaDevolucionesCesta.Single().REF_CLIENTE)
            .Cliente = oCliente
            .listaDevolucionesCesta = oCesta
        End With
    End Sub

    <Test()> Public Sub Promocion_que_acaba_hoy_sigue_en_vigor_todo_el_dia()
        Assert.That(Nuevas(False).PromocionesDescargadas(), Has.Member(PROMO_HOY))
    End Sub

    <Test()> Public Sub Anulabilidad_de_un_pedido_que_el_laboratorio_no_tiene_es_un_error()
        ' The screens read BORRABLE only on enumOK: an order the lab doesn't have gets its error.
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual(CInt(eErrores.enumERROR), oLlamadas.ConsultarAnulabilidad("0039999999"))
        Assert.AreEqual(0, oLlamadas.ConsultarAnulabilidad(PEDIDO_ANTIGUO))
    End Sub

End Class
