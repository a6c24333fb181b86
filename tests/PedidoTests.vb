Imports NUnit.Framework
Imports System.IO
Imports System.IO.Compression
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

''' <summary>
''' Placing an order, against the stand-in lab server started here: sending saved prescriptions,
''' the free-form blanks for the base, the promotions in force, the scanner's image turned into a
''' frame shape, comparing lenses, the recipients, the lab's frames and second pairs with their
''' stock, the remote tracer's and the JalmeNia device's readings and the FFS work ticket, each
''' through the wait-window code or the proxy call its screen makes, as client 10001.
''' </summary>
<TestFixture()> Public Class PedidoTests

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String
    ' The tracer agent's port (net.tcp) of the lab server.
    Private iTcp As Integer

    Public Class Llamadas
        Inherits LabServerTests.Llamadas

        Private ReadOnly oModelo As Model.ModelLocator = Model.ModelLocator.GetInstance()

        ''' <summary>EnviarReceta: the ticked row of the search sent as an order (code 24).</summary>
        Public Function EnviarReceta(ByVal sReferencia As String) As Integer
            Dim oBusqueda As clsRecetasLista = oModelo.RecetasListaBusqueda
            Dim oLista As New clsRecetasLista With {.CANAL_DIST = oBusqueda.CANAL_DIST, .CLIENTE = oBusqueda.CLIENTE, .ORG_VENTA = oBusqueda.ORG_VENTA, .SECTOR = oBusqueda.SECTOR}
            oLista.listRECETAS = oBusqueda.listRECETAS.Where(Function(r) r.REF_CLIENT = sReferencia).ToList()
            oLista.listRECETAS.ForEach(Sub(r) r.KUNWE = "10001")
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eRecetasEnvio, ListaRecetas:=oLista)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>
        ''' The bases of an order of signed spheres sDerecha and sIzquierda, if any (code 140), from
        ''' the client's stored blanks: the row BuscaBaseAutomatica takes, with the columns it reads.
        ''' </summary>
        Public Function BaseOptima(ByVal sDerecha As String, Optional ByVal sIzquierda As String = "") As String()
            Dim oPedido As New clsPedido With {.CLIENTE = "10001"}
            For Each oOjo In {Tuple.Create(oPedido.ojoInDerecho, sDerecha), Tuple.Create(oPedido.ojoInIzquierdo, sIzquierda)}.Where(Function(t) t.Item2 <> "")
                oOjo.Item1.JER_EDI_INET = "SV15" : oOjo.Item1.SIGNO_ESF = Left(oOjo.Item2, 1) : oOjo.Item1.ESFERA = Mid(oOjo.Item2, 2)
            Next
            Dim oBases As New clsConsultaTablasFFS
            Assert.AreEqual(0, Ffs(eServicios.eConsultaBasesFFS, oBases, oPedido).CODIGO_RETORNO)
            Dim oFila As DataRow = oBases.oDataTable.Select("baseoptima='S'", "Priority ASC")(0)
            Return {"frnt", "dia", "bcthk", "back"}.Select(Function(c) Val(oFila("alroza_semiterminados-" & c)).ToString(Globalization.CultureInfo.InvariantCulture)).
                Concat({CStr(oFila("alroza_st_fabricante-desc_Fabricante")), CStr(oFila("alroza_st_familias-descripcion"))}).ToArray()
        End Function

        Private Function Ffs(ByVal iCodigo As Integer, ByVal oConsulta As clsConsultaTablasFFS, ByVal oPedido As clsPedido) As ServiciosVentanaEspera
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, Pedido:=oPedido, oConsultaTablaFFS:=oConsulta)
            oServicios.Ejecutar()
            Return oServicios
        End Function

        ''' <summary>
        ''' The bases of an order outside FFS mode, as ViewModelPedido.obtenerBases asks for them:
        ''' the order Rellenar gives, of lenses SV15 and SV16, with the sales area's client, through
        ''' ServicioPedidos.RecuperarBases. The code, then, right eye then left, the bases
        ''' filterBasesEspeciales offers: those of the eye the lab accepts (ACEPTADA "S").
        ''' </summary>
        Public Function RecuperarBases() As String()
            Dim oPedido As clsPedido = Rellenar(New clsPedido, "BASES", "SV15", "SV16")
            oPedido.CLIENTE = oModelo.AreaVenta.CLIENTE
            Dim iCodigo As Integer = Servicios.ServicioPedidos.RecuperarBases(oPedido)
            Return {CStr(iCodigo)}.Concat({"D", "I"}.Select(Function(sOjo) String.Join(" ", oPedido.listBASES.Where(Function(b) b.ACEPTADA = "S" AndAlso b.OJO = sOjo).
                Select(Function(b) b.BASE).Distinct().OrderBy(Function(b) b)))).ToArray()
        End Function

        ''' <summary>
        ''' The order Rellenar gives of the right lens only, reference sReferencia, coloured SO/GR, through
        ''' the basket (Encestar), then EnviarPedidoPaso2Thread's step 2 (Colocar). The order number,
        ''' reference and eyes of the order the lab places.
        ''' </summary>
        Public Function PedidoDesdeLaCesta(ByVal sReferencia As String) As String()
            Return Colocar(Encestar(Colorear(Rellenar(New clsPedido With {.CLIENTE = "10001"}, sReferencia, "SV15"))))
        End Function

        ''' <summary>
        ''' "Duplicar" of order sPedido opened from My orders (code 15, then CargaPedido), with its
        ''' missing eye typed (Teclear) and the duplicate placed (Colocar). The eyes whose change the
        ''' order tab heard, then what Colocar gives.
        ''' </summary>
        Public Function DuplicarConElOtroOjo(ByVal sPedido As String, ByVal sLente As String) As String()
            Dim oPedido As clsPedido = Abrir(sPedido)
            Return {Teclear(oPedido, sLente)}.Concat(Colocar(oPedido)).ToArray()
        End Function

        ''' <summary>
        ''' A left-only order of lens sIzquierda, coloured SO/GR, through the basket (Encestar), its row
        ''' opened in the order tab ("Editar pedido de la cesta": mostrarPedido, CargaPedido), the
        ''' right eye typed (Teclear), queued again (Encestar) and placed (Colocar). The colouring the
        ''' tab shows, the eyes whose change it heard, the colouring it shows then, and what Colocar gives.
        ''' </summary>
        Public Function EditarEnLaCestaConElOtroOjo(ByVal sReferencia As String, ByVal sIzquierda As String, ByVal sLente As String) As String()
            Dim oFila As clsPedido = Encestar(Colorear(Rellenar(New clsPedido With {.CLIENTE = "10001"}, sReferencia, "", sIzquierda)))
            Return {oFila.COLORACION, Teclear(oFila, sLente), oFila.COLORACION}.Concat(Colocar(Encestar(oFila))).ToArray()
        End Function

        ''' <summary>The order tab's colouring SO and colour GR, which it writes to both eyes.</summary>
        Private Function Colorear(ByVal oPedido As clsPedido) As clsPedido
            oPedido.COLORACION = "SO" : oPedido.COLOR = "GR"
            Return oPedido
        End Function

        ''' <summary>
        ''' The order tab's load of a one-eye order (CargaPedido's completaOjos), then its missing eye
        ''' typed as the eye's bindings write it: lens sLente at +0.50. The eyes whose change the tab
        ''' heard (datosOjoInCambiados).
        ''' </summary>
        Private Function Teclear(ByVal oPedido As clsPedido, ByVal sLente As String) As String
            oPedido.completaOjos()
            Dim lOjos As New List(Of String)
            AddHandler oPedido.datosOjoInCambiados, Sub(o, e) If Not lOjos.Contains(o.ZOJO) Then lOjos.Add(o.ZOJO)
            With oPedido.listOJOIN.First(Function(o) String.IsNullOrEmpty(o.JER_EDI_INET))
                .JER_EDI_INET = sLente : .SIGNO_ESF = "+" : .ESFERA = "0.50"
            End With
            Return String.Join(" ", lOjos)
        End Function

        ''' <summary>
        ''' oPedido queued in the basket as ViewModelPedido runs it: EnviarPedidoCestaBackground's copy
        ''' (deepCopy2, limpiaPedido), EnviarPedidoThread's step 1 ("V"), the basket saved and read
        ''' back at the next session. The basket's order.
        ''' </summary>
        Private Function Encestar(ByVal oPedido As clsPedido) As clsPedido
            oPedido.MODO_FUNCIONAM = "V"
            oPedido.listCABOUT = New List(Of clsZES_CAB_OUTPUT)
            oPedido.bVieneDeCesta = True
            Dim oCopia As clsPedido = Utilidades.deepCopy2(oPedido)
            Utilidades.limpiaPedido(oCopia, False)
            ' EnviarPedidoThread reads both eyes of the copy, which may hold one only.
            For Each oOjo As clsZES_OJO_INPUT In {oCopia.ojoInDerecho, oCopia.ojoInIzquierdo}
                If oOjo.DIAMETRO = "OK" Then oOjo.DIAMETRO = "80"
            Next
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oCopia))
            Dim oCesta As New List(Of clsPedidoEnCesta) From {New clsPedidoEnCesta With {.TOKEN = "T1", .pedido = oCopia}}
            Return Utilidades.DesSerializaListaPedidosCesta(Utilidades.SerializaListaPedidosCesta(oCesta))(0).pedido
        End Function

        ''' <summary>
        ''' Step 2 ("L") of oPedido, as ViewModelEnviarPedido.enviarPedido sends it. The order number,
        ''' reference and eyes, each with its colouring and colour, of the order the lab places.
        ''' </summary>
        Private Function Colocar(ByVal oPedido As clsPedido) As String()
            oPedido.MODO_FUNCIONAM = "L"
            Utilidades.rellenaDatosOrganizacion(oPedido)
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oPedido))
            ' Ver's eyes, after its header and frame.
            Return {oPedido.VBELN, oPedido.CABIN.REF_CLIENT}.Concat(Ver(oPedido).Skip(2).Zip(oPedido.listOJOIN, Function(s, o) s & " " & o.COLORACION & "/" & o.COLOR)).ToArray()
        End Function

        ''' <summary>The promotions' detail as Utilidades asks for it ("TOT"): generating lenses, then prizes.</summary>
        Public Function PromocionesEnVigor() As String()
            Dim oPromo As New clsZUNL_PROM_PROMO, aGeneradores As clsZES_PROM_PROD() = Nothing, aPremios As clsZES_PROM_PROD() = Nothing, sMensaje As String = ""
            Dim oCliente As New ServRefInfoBonos.IwcfInfoBonosClient
            Assert.AreEqual(0, oCliente.ExecuteObtenerDetallePromosNew(oPromo, aGeneradores, aPremios, "TOT", "0000010001", "1000", "10", "00", sMensaje))
            oCliente.Close()
            Return aGeneradores.Select(Function(p) "G " & p.PROMO & " " & p.JERGA_EDI).Concat(aPremios.Select(Function(p) "P " & p.PROMO & " " & p.JERGA_EDI)).ToArray()
        End Function

        ''' <summary>
        ''' ViewModelFormasScanner's call (code 70): the image gzip'd as ObtenerFormasScannerView sends
        ''' it. Gives the code, the image back (gunzipped) and the shape's XML.
        ''' </summary>
        Public Function FormaDesdeImagen(ByVal aImagen As Byte(), ByRef aDevuelta As Byte(), ByRef sForma As String) As Integer
            Dim oComprimida As New MemoryStream
            Using oGzip As New GZipStream(oComprimida, CompressionMode.Compress, True)
                oGzip.Write(aImagen, 0, aImagen.Length)
            End Using
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGetFormaFromImagen, imagenAProcesar:=Convert.ToBase64String(oComprimida.ToArray()),
                                                         otrosDatos:="<DatosAdicionales><PosicionLente>R</PosicionLente></DatosAdicionales>")
            oServicios.Ejecutar()
            Dim oPlano As New MemoryStream
            Using oGzip As New GZipStream(New MemoryStream(Convert.FromBase64String(oServicios.IMAGEN_PROCESADA)), CompressionMode.Decompress)
                oGzip.CopyTo(oPlano)
            End Using
            aDevuelta = oPlano.ToArray()
            sForma = oServicios.OTROS_DATOS
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>
        ''' Comparar of the comparator (ViewModelComparador.comparar, then compararLentes, code 16): the
        ''' order Rellenar gives, of lenses SV15, against lens sLente of diameter sDiametro. The code and
        ''' the answer's type, then, as compararLentes reads it, on an "E" the message the order shows,
        ''' else each eye of the compared order: lens, diameter, centre/edge thickness.
        ''' </summary>
        Public Function CompararLentes(ByVal sLente As String, ByVal sDiametro As String) As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.ePedidosComparar, Pedido:=Rellenar(New clsPedido With {.CLIENTE = "10001"}, "COMPARAR", "SV15", "SV15"),
                pedidoComparar:=New clsPedido, datosComparacion:=New clsZES_OJO_INPUT With {.JER_EDI_INET = sLente, .DIAMETRO = sDiametro})
            Dim iCodigo As Integer = Codigo(oServicios)
            Dim oComparado As clsPedido = oServicios.PEDIDO_COMPARAR
            Return {CStr(iCodigo), oComparado.cRETURN.TYPE}.Concat(If(oComparado.cRETURN.TYPE = "E", {oComparado.cRETURN.MESSAGE},
                oComparado.listOJOOUT.Select(Function(o) o.ZOJO & " " & o.JER_EDI_INET & " " & o.DIAMETRO & " " & o.ESP_CTRO & "/" & o.ESP_MIN))).ToArray()
        End Function

        ''' <summary>
        ''' Carga_Destinatarios: the sales area's recipients (code 50) with the choose prompt first, as
        ''' the recipient combo lists them, by name.
        ''' </summary>
        Public Function DestinatariosDeMercancia() As String()
            ' The sales area the sign-in leaves names its client.
            oModelo.AreaVenta.CLIENTE = "10001"
            Assert.AreEqual(0, Codigo(New ServiciosVentanaEspera(eServicios.eDestinatarios)))
            Dim lista As List(Of clsZES_DEST_MCIA) = oModelo.AreaVenta.listDESTINATARIOS
            Modulos.Utilidades.SetValorPrompt(lista, Resources.Strings.selecciona)
            Return lista.Select(Function(d) d.NOMBRE).ToArray()
        End Function

        ''' <summary>
        ''' obtenerMonturas (code 51) into the session, then the brands combo of the brands database
        ''' and the models of its first brand, as MonturasDAO gives them (origin "M").
        ''' </summary>
        Public Function Monturas() As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eMonturas, Monturas:=New clsMonturasLista With {.CLIENTE = oModelo.Cliente.CLIENTE,
                .ORG_VENTA = oModelo.AreaVenta.ORG_VENTA, .CANAL_DIST = oModelo.AreaVenta.CANAL_DIST, .SECTOR = oModelo.AreaVenta.SECTOR, .TIPO_MONTURA = ""})
            Assert.AreEqual(0, Codigo(oServicios))
            oModelo.listaMarcaMonturas = oServicios.MONTURAS_CARGADAS.listMARCAS
            Dim aMarcas As List(Of String) = DAO.MonturasDAO.filterListaMarcas("M")
            Return {String.Join(",", aMarcas), String.Join(",", DAO.MonturasDAO.filterListaModelos(aMarcas(0), "M"))}
        End Function

        ''' <summary>
        ''' obtenerMonturasSegundaGafa (code 60) into the session, its collection M04 as the clips:
        ''' the models the second-pair combo and the clips combo then list (MonturasDAO).
        ''' </summary>
        Public Function SegundaGafa() As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eMonturasSegundaGafa, MonturasSegundaGafa:=New clsListaZGAFAS With {.CLIENTE = oModelo.Cliente.CLIENTE,
                .ORG_VENTA = oModelo.AreaVenta.ORG_VENTA, .CANAL_DIST = oModelo.AreaVenta.CANAL_DIST, .SECTOR = oModelo.AreaVenta.SECTOR})
            Assert.AreEqual(0, Codigo(oServicios))
            Dim aGafas As List(Of clsZGAFAS) = oServicios.MONTURAS_SG_CARGADAS.listaZGAFAS
            oModelo.listaMarcaMonturasCLIPS = aGafas.Where(Function(g) ("" & g.COLECCION).ToUpper.Trim = "M04").ToList()
            oModelo.listaMarcaMonturasSegundaGafa = aGafas.Except(oModelo.listaMarcaMonturasCLIPS).ToList()
            Return {"G", "CLIPS"}.Select(Function(o) String.Join(",", DAO.MonturasDAO.filterListaModelos("", o))).ToArray()
        End Function

        ''' <summary>VerDisponibilidad (code 61) of an EAN: the code and the text its message box shows.</summary>
        Public Function Disponibilidad(ByVal sEAN As String) As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eComprobarDispSegundaGafa, sEAN11:=sEAN)
            Dim iCodigo As Integer = Codigo(oServicios)
            Return {CStr(iCodigo), "Existencia: " & Val(oServicios.EXISTENCIA).ToString}
        End Function

        ''' <summary>
        ''' The remote tracer, an agent at sDireccion:iPuerto as the tracers' table holds it:
        ''' EsAgenteTrazadorConectado (code 40), LecturasAgenteTrazador (code 41, every reading) and
        ''' the reading ViewModelFormasRemotas.Aceptar asks for (code 42, job sJob). Each code, then
        ''' the readings' tracer ID and job.
        ''' </summary>
        Public Function Trazador(ByVal sDireccion As String, ByVal iPuerto As Integer, ByVal sJob As String) As String()
            Dim oTrazador As New INFO_AGENTESTRAZADOR With {.ID = 3, .DIRECCION = sDireccion, .PUERTO = CStr(iPuerto)}
            Dim aCodigos As New List(Of String) From {CStr(Codigo(New ServiciosVentanaEspera(eServicios.eVerificaConexionTrazador, Trazador:=oTrazador)))}
            For Each oServicios As ServiciosVentanaEspera In {New ServiciosVentanaEspera(eServicios.eLecturasTrazador, Trazador:=oTrazador, LecturasTrazador:=New List(Of clsLecturasTrazador)),
                    New ServiciosVentanaEspera(eServicios.eObtenerJobTrazador, Trazador:=oTrazador, LecturasTrazador:=New List(Of clsLecturasTrazador), ID_job:=sJob)}
                aCodigos.Add(Codigo(oServicios) & ":" & String.Join(",", oServicios.LISTA_LECTURAS_TRAZADOR.Select(Function(l) l.IDTrazador & " " & l.JOB)))
            Next
            Return aCodigos.ToArray()
        End Function

        ''' <summary>
        ''' LecturasJalmeNia (code 44): the code, then each reading of the client's centring device
        ''' with the fields aCampos, as recuperarLecturasJalmeNia puts them on the order.
        ''' </summary>
        Public Function LecturasJalmeNia(ByVal aCampos As String()) As String()
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eLecturasJalmeNia, oObjetoGenerico1:=New List(Of ValriRia.clsLecturaJalmeNia))
            Dim iCodigo As Integer = Codigo(oServicios)
            Return {CStr(iCodigo)}.Concat(CType(oServicios.OBJETO_GENERICO1, List(Of ValriRia.clsLecturaJalmeNia)).Select(
                Function(l) String.Join(" ", aCampos.Select(Function(c) Convert.ToString(CallByName(l, c, CallType.Get), Globalization.CultureInfo.InvariantCulture))))).ToArray()
        End Function

        ''' <summary>
        ''' The work ticket of an order placed in FFS mode, as cargaPaso1 asks for it: the workshop
        ''' user's sign-in to SpycaWS, then SpycaOMA_GetOMAOT of the order number. The sign-in's
        ''' answer, then the ticket's records.
        ''' </summary>
        Public Function OrdenDeTrabajo(ByVal sPedido As String) As String()
            Dim wsSpyca As New SpycaWS.SpycaWS With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceSpyca")}
            Dim sUsuario As String = ""
            Dim sLogin As String = wsSpyca.SpycaUsrLogin("<spyca-usuario>", "<spyca-clave>", sUsuario)
            Return {sLogin}.Concat(wsSpyca.SpycaOMA_GetOMAOT("<spyca-usuario>", sPedido, 0, "*", "101", Nothing, Nothing).Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)).ToArray()
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        iTcp = PuertoLibre()
        oServidor = ArrancarLabServer(iAsmx, iWcf, iTcp)
        Dim sWcf As String = "http://127.0.0.1:" & iWcf & "/ServRef"
        sConfig = Path.Combine(Path.GetTempPath(), "PedidoTests" & iWcf & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""UrlWsAlrozaSOAP"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaSOAP.asmx"" />" &
            "<add key=""URLWebServiceFreeFormSolutions"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaFFSR.asmx"" />" &
            "<add key=""URLWebServiceBRIDAVIA"" value=""http://127.0.0.1:" & iAsmx & "/ValriRia.asmx"" />" &
            "<add key=""URLWebServiceSpyca"" value=""http://127.0.0.1:" & iAsmx & "/SpycaWS.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" />" &
            "<add key=""EndPointServicioTrazador"" value=""Trazador"" /><add key=""ServicioTrazadorTimeout"" value=""5"" />" &
            "</appSettings><system.serviceModel><bindings><netTcpBinding><binding name=""Tcp""><security mode=""None"" /></binding></netTcpBinding></bindings><client>" &
            String.Concat({"GuardarReceta", "BuscarRecetas", "EnviarPedidoReceta", "InfoBonos", "ZaldaNix", "EnviarPedido", "ActualizarPedido", "RecuperarPedido", "DestinosMerc",
                           "RecuperarMonturas", "RecuperaMonturasSegundaGafa", "ComprobarDispSegundaGafa", "RecuperarBases"}.Select(
                Function(s) "<endpoint address=""" & sWcf & s & """ binding=""basicHttpBinding"" contract=""ServRef" & s & ".Iwcf" & s & """ />")) &
            "<endpoint name=""Trazador"" address=""net.tcp://127.0.0.1/"" binding=""netTcpBinding"" bindingConfiguration=""Tcp"" contract=""ServRefAgenteTrazador.IServicioAgenteTrazador"" />" &
            "</client></system.serviceModel></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Kill()
        File.Delete(sConfig)
    End Sub

    ''' <summary>A fresh domain for each step, as in LabServerTests (Mono: ASMX and WCF apart).</summary>
    Private Function Nuevas(ByVal bAsmx As Boolean) As Llamadas
        Return NuevasLlamadas(Of Llamadas)("Pedido", sConfig, oDominio, bAsmx)
    End Function

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    <Test()> Public Sub Receta_marcada_se_envia_y_pasa_a_mis_pedidos()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual(0, oLlamadas.GuardarReceta("REC-ENVIO"))
        Assert.That(oLlamadas.BuscarRecetas(), Has.Member("REC-ENVIO"))
        ' The same stock lens sent straight from the order screen, under Rellenar's reference.
        Assert.AreEqual("0", oLlamadas.EnviarPedido("L", "SV15")(0))
        Dim aAntes As String() = Nuevas(True).BuscarPedidos()
        oLlamadas = Nuevas(False)
        oLlamadas.BuscarRecetas()
        Assert.AreEqual(0, oLlamadas.EnviarReceta("REC-ENVIO"))
        Assert.That(oLlamadas.BuscarRecetas(), Has.No.Member("REC-ENVIO"))
        Dim oBusqueda As Llamadas = Nuevas(True)
        Assert.AreEqual(aAntes.Length + 1, oBusqueda.BuscarPedidos().Length)
        ' My orders show it promised for the same day as the one sent directly, neither late.
        Dim aReceta As String() = oBusqueda.Salidas("REC-ENVIO")
        Assert.That(aReceta(0), Does.Not.EndWith("con demora"))
        Assert.That(oBusqueda.Salidas("LabServerTests"), Has.Member(aReceta(0)).And.All.EqualTo(aReceta(0)))
    End Sub

    <Test()> Public Sub Pedido_de_un_ojo_pasa_por_la_cesta_y_abierto_en_la_pestana_toma_el_otro_ojo()
        Dim oLlamadas As Llamadas = Nuevas(False)
        Dim aPedido As String() = oLlamadas.PedidoDesdeLaCesta("Cesta Núñez")
        Assert.IsNotEmpty(aPedido(0))
        Assert.AreEqual({"Cesta Núñez", "D SV15 -1.00 SO/GR"}, aPedido.Skip(1).ToArray())
        ' Duplicated from My orders: the left eye typed in the tab is heard and placed with the right one, both coloured.
        Dim aDuplicado As String() = oLlamadas.DuplicarConElOtroOjo(aPedido(0), "SV16")
        Assert.AreNotEqual(aPedido(0), aDuplicado(1))
        Assert.AreEqual({"I", "Cesta Núñez", "D SV15 -1.00 SO/GR", "I SV16 +0.50 SO/GR"}, aDuplicado.Where(Function(s, i) i <> 1).ToArray())
        ' A left-only basket row shows its left eye's colouring before and after its right eye is typed, and both go to the lab coloured.
        Assert.AreEqual({"SO", "D", "SO", "Cesta izquierda", "D SV15 +0.50 SO/GR", "I SV16 +2.00 SO/GR"}, oLlamadas.EditarEnLaCestaConElOtroOjo("Cesta izquierda", "SV16", "SV15").Where(Function(s, i) i <> 3).ToArray())
    End Sub

    <Test()> Public Sub Base_optima_es_el_semiterminado_mas_cercano_con_sus_datos()
        ' Sphere +2.00: Vogel's rule gives a front base of 8; of client 10001's seeded blanks (4.50, 6.50, 4.00) 6.50 is nearest.
        Assert.AreEqual({"6.5", "70", "7", "6.5", "Lentes Norte", "Orgánico 1.5"}, Nuevas(True).BaseOptima("+2.00"))
        ' -8.00 and +1.00: the stronger eye's -8.00 gives 2, nearest 4.00.
        Assert.AreEqual({"4", "75", "6", "4", "Policarb Ibérica", "Policarbonato 1.59"}, Nuevas(True).BaseOptima("-8.00", "+1.00"))
    End Sub

    <Test()> Public Sub Bases_fuera_de_FFS_son_las_que_el_laboratorio_calcula_para_cada_lente()
        ' Vogel's rule on the spherical equivalent, to the half dioptre: the right SV15 at -1.00
        ' gives -1.00 / 2 + 6 = 5.50, the left SV16 at +2.00 gives 2.00 + 6 = 8.00.
        Assert.AreEqual({"0", "5.50", "8.00"}, Nuevas(False).RecuperarBases())
    End Sub

    <Test()> Public Sub Promociones_TOT_son_todas_las_que_estan_en_vigor()
        Dim oSemilla As XElement = Semilla().Element("Promos")
        Dim aVigentes As String() = oSemilla.Elements("clsZUNL_PROM_PROMO").Where(Function(p) p.Element("ESTADO").Value = "V" AndAlso CDate(p.Element("FECHA_FIN").Value) >= Today).Select(Function(p) p.Element("PROMO").Value).ToArray()
        Dim aEsperado As String() = oSemilla.Elements("clsZES_PROM_PROD").Where(Function(p) aVigentes.Contains(p.Element("PROMO").Value)).
            OrderBy(Function(p) If(p.Element("EFECTO").Value = "G", 0, 1)).Select(Function(p) If(p.Element("EFECTO").Value = "G", "G ", "P ") & p.Element("PROMO").Value & " " & p.Element("JERGA_EDI").Value).ToArray()
        Assert.IsNotEmpty(aEsperado)
        Assert.AreEqual(aEsperado, Nuevas(False).PromocionesEnVigor())
    End Sub

    <Test()> Public Sub Comparar_lentes_da_la_lente_comparada_en_cada_ojo_con_sus_espesores()
        Dim oLlamadas As Llamadas = Nuevas(False)
        ' SV15 against SV16 of 70 mm. The lab's sagitta, power x (70 / 2)^2 / 2000 / (1.5 - 1): the
        ' right eye's -1.00 gives 1.225, an edge of 1.5 + 1.225 = 2.7 on a centre of 1.5; the left
        ' eye's +2.00 gives 2.45, a centre of 1.5 + 2.45 = 4.0 on an edge of 1.0.
        Assert.AreEqual({"0", "S", "D SV16 70 1.5/2.7", "I SV16 70 4.0/1.0"}, oLlamadas.CompararLentes("SV16", "70"))
        ' A lens outside the offer: the order shows the lab's message, which names it.
        Dim aFuera As String() = oLlamadas.CompararLentes("XX99", "70")
        Assert.AreEqual({"0", "E"}, aFuera.Take(2).ToArray())
        StringAssert.Contains("XX99", aFuera(2))
    End Sub

    <Test()> Public Sub Destinatarios_son_los_del_cliente_tras_el_aviso_de_elegir()
        Dim aDestinatarios = Semilla().Elements("Client").First(Function(c) c.@Code = "10001").Descendants("clsZES_DEST_MCIA").Select(Function(d) d.Element("NOMBRE").Value)
        Assert.AreEqual({Resources.Strings.selecciona}.Concat(aDestinatarios).ToArray(), Nuevas(False).DestinatariosDeMercancia())
    End Sub

    <Test()> Public Sub Monturas_del_laboratorio_llenan_las_marcas_y_sus_modelos()
        Dim aMonturas = Semilla().Element("clsMonturasLista").Descendants("clsZES_INET_MARCAS")
        Dim sPrimera As String = aMonturas.First().Element("MARCA").Value
        Assert.AreEqual({String.Join(",", aMonturas.Select(Function(m) m.Element("MARCA").Value).Distinct()),
                         String.Join(",", aMonturas.Where(Function(m) m.Element("MARCA").Value = sPrimera).Select(Function(m) m.Element("MODELO").Value))}, Nuevas(False).Monturas())
    End Sub

    <Test()> Public Sub Segunda_gafa_separa_los_clips_y_muestra_sus_existencias()
        Dim aGafas = Semilla().Element("clsListaZGAFAS").Descendants("clsZGAFAS")
        Dim aClips = aGafas.Where(Function(g) g.Element("COLECCION").Value = "M04")
        Dim oLlamadas As Llamadas = Nuevas(False)
        Assert.AreEqual({String.Join(",", aGafas.Except(aClips).Select(Function(g) g.Element("MODELO").Value)), String.Join(",", aClips.Select(Function(g) g.Element("MODELO").Value))}, oLlamadas.SegundaGafa())
        ' A clip's EAN has the seed's stock: no order of this fixture took one.
        Dim sEAN As String = aClips.First().Element("EAN11").Value
        Assert.AreEqual({"0", "Existencia: " & Semilla().Elements("Stock").First(Function(x) x.@EAN = sEAN).@Existencias}, oLlamadas.Disponibilidad(sEAN))
        ' An EAN the lab does not know is refused, and the box shows none.
        Assert.AreEqual({"-1", "Existencia: 0"}, oLlamadas.Disponibilidad("8400000000000"))
    End Sub

    <Test()> Public Sub Trazador_remoto_se_conecta_y_da_sus_lecturas()
        Dim aLecturas = Semilla().Element("Readings").Elements("clsLecturasTrazador")
        Dim oSegunda As XElement = aLecturas.ElementAt(1)
        ' Every reading stamped with the agent's ID 3; the one of a job comes alone and unstamped.
        Assert.AreEqual({"0", "0:" & String.Join(",", aLecturas.Select(Function(l) "3 " & l.Element("JOB").Value)), "0:0 " & oSegunda.Element("JOB").Value},
                        Nuevas(False).Trazador("127.0.0.1", iTcp, oSegunda.Element("ID_JOB").Value))
        ' An agent saved without an address is not reached: EsAgenteTrazadorConectado says no.
        Assert.AreEqual({"-1", "-1:", "-1:"}, Nuevas(False).Trazador("", iTcp, oSegunda.Element("ID_JOB").Value))
    End Sub

    <Test()> Public Sub JalmeNia_da_las_medidas_que_toma_el_pedido()
        Dim aCampos As String() = {"Referencia", "DNP_OD", "DNP_OI", "Altura_Montaje_OD", "Altura_Montaje_OI", "Calibre", "Puente", "AlturaBoxing", "Curva_Base"}
        Dim aLecturas = Semilla().Element("Readings").Elements("clsLecturaJalmeNia").Select(Function(l) String.Join(" ", aCampos.Select(Function(c) l.Element(c).Value)))
        Assert.IsNotEmpty(aLecturas)
        Assert.AreEqual({"0"}.Concat(aLecturas).ToArray(), Nuevas(True).LecturasJalmeNia(aCampos))
    End Sub

    <Test()> Public Sub Pedido_FFS_grabado_da_su_orden_de_trabajo()
        Dim aEnviado As String() = Nuevas(False).EnviarPedido("L", "SV15", "SV16")
        Assert.AreEqual("0", aEnviado(0))
        Dim aOrden As String() = Nuevas(True).OrdenDeTrabajo(aEnviado(1))
        Assert.AreEqual("OK", aOrden(0))
        ' The order placed (Rellenar): SV15 at -1.00 and SV16 at +2.00, in a frame of calibre 52 and bridge 18.
        Assert.That(aOrden, [Is].SupersetOf({"JOB=" & aEnviado(1), "LNAM=SV15;SV16", "SPH=-1.00;2.00", "HBOX=52;52", "DBL=18"}))
    End Sub

    <Test()> Public Sub Imagen_escaneada_da_la_forma_de_la_montura_en_mm()
        ' A dark ellipse of 200 by 120 pixels at 100 dpi, as a 24-bit BMP: 50.8 by 30.48 mm.
        Const ANCHO As Integer = 300, ALTO As Integer = 200
        Dim aPixeles(ANCHO * ALTO * 3 - 1) As Byte
        For y As Integer = 0 To ALTO - 1
            For x As Integer = 0 To ANCHO - 1
                Dim bOscuro As Boolean = ((x - 150) / 100) ^ 2 + ((y - 100) / 60) ^ 2 <= 1
                For c As Integer = 0 To 2
                    aPixeles((y * ANCHO + x) * 3 + c) = If(bOscuro, CByte(20), CByte(240))
                Next
            Next
        Next
        Dim oBmp As New MemoryStream
        Dim oEscritor As New BinaryWriter(oBmp)
        oEscritor.Write(Text.Encoding.ASCII.GetBytes("BM")) : oEscritor.Write(54 + aPixeles.Length) : oEscritor.Write(0) : oEscritor.Write(54)
        oEscritor.Write(40) : oEscritor.Write(ANCHO) : oEscritor.Write(ALTO) : oEscritor.Write(CShort(1)) : oEscritor.Write(CShort(24))
        oEscritor.Write(0) : oEscritor.Write(aPixeles.Length) : oEscritor.Write(3937) : oEscritor.Write(3937) : oEscritor.Write(0) : oEscritor.Write(0)
        oEscritor.Write(aPixeles)

        Dim aDevuelta As Byte() = Nothing, sForma As String = Nothing
        Assert.AreEqual(0, Nuevas(False).FormaDesdeImagen(oBmp.ToArray(), aDevuelta, sForma))
        Assert.AreEqual("BM", Text.Encoding.ASCII.GetString(aDevuelta, 0, 2))
        Dim oForma As XElement = XElement.Parse(sForma)
        Assert.AreEqual("EXITO", oForma.Element("DatosProceso").Element("Resultado").Value)
        Assert.AreEqual("R", oForma.Element("DatosAdicionales").Element("PosicionLente").Value)
        Dim aRadios As Double() = oForma.Element("Muestras").Elements("M").Select(Function(m) Val(m.Element("Radio").Value)).ToArray()
        Assert.AreEqual(600, aRadios.Length)
        ' 0° and 180° reach the long axis, 90° and 270° the short one.
        Assert.That({aRadios(0), aRadios(300)}, Has.All.EqualTo(25.4).Within(0.3))
        Assert.That({aRadios(150), aRadios(450)}, Has.All.EqualTo(15.24).Within(0.3))
    End Sub

End Class
