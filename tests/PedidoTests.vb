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
''' the free-form blanks for the base, the promotions in force, and the scanner's image turned
''' into a frame shape, each through the wait-window code or the proxy call its screen makes, as
''' client 10001.
''' </summary>
<TestFixture()> Public Class PedidoTests

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String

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
        ''' An order of the right lens only, reference sReferencia, through the basket as
        ''' ViewModelPedido runs it: EnviarPedidoCestaBackground's copy (deepCopy2, limpiaPedido),
        ''' EnviarPedidoThread's step 1 ("V"), the basket saved and read back at the next session,
        ''' then EnviarPedidoPaso2Thread's step 2 ("L", as ViewModelEnviarPedido.enviarPedido sends
        ''' it). The order number, reference and eyes of the order the lab places.
        ''' </summary>
        Public Function PedidoDesdeLaCesta(ByVal sReferencia As String) As String()
            Dim oPedido As New clsPedido With {.CLIENTE = "10001", .MODO_FUNCIONAM = "V"}
            With oPedido.CABIN
                .KUNNR = oModelo.Cliente.CLIENTESAP : .AUGRU = "INET" : .REF_CLIENT = sReferencia : .KUNWE = .KUNNR
            End With
            With oPedido.ojoInDerecho
                .JER_EDI_INET = "SV15" : .SIGNO_ESF = "-" : .ESFERA = "1.00"
            End With
            oPedido.listCABOUT = New List(Of clsZES_CAB_OUTPUT)
            oPedido.bVieneDeCesta = True
            Dim oCopia As clsPedido = Utilidades.deepCopy2(oPedido)
            Utilidades.limpiaPedido(oCopia, False)
            ' EnviarPedidoThread reads both eyes of the copy, which holds the right one only.
            For Each oOjo As clsZES_OJO_INPUT In {oCopia.ojoInDerecho, oCopia.ojoInIzquierdo}
                If oOjo.DIAMETRO = "OK" Then oOjo.DIAMETRO = "80"
            Next
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oCopia))
            Dim oCesta As New List(Of clsPedidoEnCesta) From {New clsPedidoEnCesta With {.TOKEN = "T1", .pedido = oCopia}}
            Dim oLeido As clsPedido = Utilidades.DesSerializaListaPedidosCesta(Utilidades.SerializaListaPedidosCesta(oCesta))(0).pedido
            oLeido.MODO_FUNCIONAM = "L"
            Utilidades.rellenaDatosOrganizacion(oLeido)
            Assert.AreEqual(eErrores.enumOK, Servicios.ServicioPedidos.EnviarPedido(oLeido))
            Return {oLeido.VBELN, oLeido.CABIN.REF_CLIENT}.Concat(oLeido.listOJOIN.Select(Function(o) o.ZOJO & " " & o.JER_EDI_INET & " " & o.SIGNO_ESF & o.ESFERA)).ToArray()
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
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iAsmx As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iAsmx, iWcf, PuertoLibre())
        Dim sWcf As String = "http://127.0.0.1:" & iWcf & "/ServRef"
        sConfig = Path.Combine(Path.GetTempPath(), "PedidoTests" & iWcf & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""UrlWsAlrozaSOAP"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaSOAP.asmx"" />" &
            "<add key=""URLWebServiceFreeFormSolutions"" value=""http://127.0.0.1:" & iAsmx & "/WSAlrozaFFSR.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" />" &
            "</appSettings><system.serviceModel><client>" &
            String.Concat({"GuardarReceta", "BuscarRecetas", "EnviarPedidoReceta", "InfoBonos", "ZaldaNix", "EnviarPedido"}.Select(
                Function(s) "<endpoint address=""" & sWcf & s & """ binding=""basicHttpBinding"" contract=""ServRef" & s & ".Iwcf" & s & """ />")) &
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
        Dim aAntes As String() = Nuevas(True).BuscarPedidos()
        oLlamadas = Nuevas(False)
        oLlamadas.BuscarRecetas()
        Assert.AreEqual(0, oLlamadas.EnviarReceta("REC-ENVIO"))
        Assert.That(oLlamadas.BuscarRecetas(), Has.No.Member("REC-ENVIO"))
        Assert.AreEqual(aAntes.Length + 1, Nuevas(True).BuscarPedidos().Length)
    End Sub

    <Test()> Public Sub Pedido_de_un_ojo_pasa_por_la_cesta_al_laboratorio_con_su_referencia()
        Dim aPedido As String() = Nuevas(False).PedidoDesdeLaCesta("Cesta Núñez")
        Assert.IsNotEmpty(aPedido(0))
        Assert.AreEqual({"Cesta Núñez", "D SV15 -1.00"}, aPedido.Skip(1).ToArray())
    End Sub

    <Test()> Public Sub Base_optima_es_el_semiterminado_mas_cercano_con_sus_datos()
        ' Sphere +2.00: Vogel's rule gives a front base of 8; of client 10001's seeded blanks (4.50, 6.50, 4.00) 6.50 is nearest.
        Assert.AreEqual({"6.5", "70", "7", "6.5", "Lentes Norte", "Orgánico 1.5"}, Nuevas(True).BaseOptima("+2.00"))
        ' -8.00 and +1.00: the stronger eye's -8.00 gives 2, nearest 4.00.
        Assert.AreEqual({"4", "75", "6", "4", "Policarb Ibérica", "Policarbonato 1.59"}, Nuevas(True).BaseOptima("-8.00", "+1.00"))
    End Sub

    <Test()> Public Sub Promociones_TOT_son_todas_las_que_estan_en_vigor()
        Dim oSemilla As XElement = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml")).Root.Element("Promos")
        Dim aVigentes As String() = oSemilla.Elements("clsZUNL_PROM_PROMO").Where(Function(p) p.Element("ESTADO").Value = "V" AndAlso CDate(p.Element("FECHA_FIN").Value) >= Today).Select(Function(p) p.Element("PROMO").Value).ToArray()
        Dim aEsperado As String() = oSemilla.Elements("clsZES_PROM_PROD").Where(Function(p) aVigentes.Contains(p.Element("PROMO").Value)).
            OrderBy(Function(p) If(p.Element("EFECTO").Value = "G", 0, 1)).Select(Function(p) If(p.Element("EFECTO").Value = "G", "G ", "P ") & p.Element("PROMO").Value & " " & p.Element("JERGA_EDI").Value).ToArray()
        Assert.IsNotEmpty(aEsperado)
        Assert.AreEqual(aEsperado, Nuevas(False).PromocionesEnVigor())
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
