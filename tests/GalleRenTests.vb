Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar

''' <summary>
''' The GalleRen portal's service calls as its screens make them: the invoice search and the points
''' detail through their wait-window codes, the statistics through ServicioGalleRen, each over the
''' ValriRia proxy to a listener on a free loopback port that stands for the portal and answers with
''' the values it was sent. Each call runs in an application domain whose configuration points
''' URLWebServiceBRIDAVIA at that port.
''' </summary>
<TestFixture()> Public Class GalleRenTests

    Private Const SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Shared ReadOnly VALRIRIA As XNamespace = "http://VALRIRIA.es/"

    Private oServidor As HttpListener
    Private oDominio As AppDomain
    Private sConfig As String

    ''' <summary>
    ''' Runs the calls inside the configured domain, as the signed-in manager "GEST1" of sales
    ''' organisation 0803, and hands back what came back as text.
    ''' </summary>
    Public Class LlamadasGalleRen
        Inherits MarshalByRefObject

        Public Sub New()
            Pruebas.ConservarAppSettings()
            Model.ModelLocator.GetInstance().Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente With {.CLIENTE = "GEST1"}
        End Sub

        Private Function Datos(ByVal sFactura As String) As ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM
            Return New ClassLibraryAlroza.EntidadesAlroza.clsDatosObtenerFacturasIM With {
                .sClienteManager = "GEST1", .sSolicitante = "", .org_ventas = "0803", .sCanal = "10", .sSector = "00",
                .dFechaInicio = New Date(2026, 3, 15), .dFechaFin = New Date(2026, 5, 31), .sTipoFactura = "T",
                .sAlbaran = "", .sPedido = "", .sReferencia = "", .sFactura = sFactura, .sIP = "127.0.0.1"}
        End Function

        Public Function BuscarFacturas(ByVal sFactura As String) As String
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarFacturas, oObjetoGenerico2:=Datos(sFactura))
            oServicios.Ejecutar()
            Dim aFacturas = CType(oServicios.OBJETO_GENERICO1, ValriRia.clsFactura())
            If aFacturas Is Nothing Then Return oServicios.CODIGO_RETORNO & ":"
            Return oServicios.CODIGO_RETORNO & ":" & String.Join(",", aFacturas.Select(Function(f) f.FACTURA & "/" & f.TIPO_FACTURA))
        End Function

        Public Function BuscarEstadisticas() As String
            Dim oRespuesta As ValriRia.clsRespuestaEstadisticas = Nothing
            Dim iCodigo As Integer = Servicios.ServicioGalleRen.BuscarEstadisticas(oRespuesta, Datos(""))
            Return iCodigo & ":" & String.Join(",", oRespuesta.LISTACONSUMOS.Select(Function(c) c.ANY_CNS & "-" & c.MES_CNS & "=" & c.PZA_MES))
        End Function

        Public Function BuscarPuntos(ByVal sBono As String) As String
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eGalleRenBuscarDetallesPuntosBonos, oObjetoGenerico1:=New ValriRia.respuestaListaDetallePuntosBonos, oObjetoGenerico2:=Datos(sBono))
            oServicios.Ejecutar()
            Dim oRespuesta = CType(oServicios.OBJETO_GENERICO1, ValriRia.respuestaListaDetallePuntosBonos)
            Return oServicios.CODIGO_RETORNO & ":" & String.Join(",", oRespuesta.listaRespuestaDetallePuntosBonos.Select(Function(p) p.CLIENTE & "/" & p.BONO & "/" & p.PUNTOS))
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iPuerto As Integer
        oServidor = EscucharSoap(AddressOf Responder, iPuerto)

        sConfig = Path.Combine(Path.GetTempPath(), "GalleRenTests" & iPuerto & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""URLWebServiceBRIDAVIA"" value=""http://127.0.0.1:" & iPuerto & "/ValriRia.asmx"" />" &
            "<add key=""CarpetaDatos"" value=""User"" /><add key=""EntornoAppConfig"" value=""PRUEBAS"" />" &
            "</appSettings></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Close()
        File.Delete(sConfig)
    End Sub

    Private Function Llamadas() As LlamadasGalleRen
        Return EnDominio(Of LlamadasGalleRen)("GalleRen", sConfig, oDominio)
    End Function

    <TearDown()> Public Sub Descargar()
        AppDomain.Unload(oDominio)
    End Sub

    ''' <summary>
    ''' The portal: an invoice per type asked for ("T" gives a charge and a credit) numbered after
    ''' the invoice asked for, with a fault for invoice "FALLO"; one consumption row for the first
    ''' and one for the last month sent; one points row for the manager and voucher sent.
    ''' </summary>
    Private Function Responder(ByVal oOperacion As XElement) As XElement
        Dim ns As XNamespace = oOperacion.Name.Namespace
        Dim Valor = Function(sNombre As String) oOperacion.Element(ns + sNombre).Value
        Dim Fila = Function(sTipo As XName, aCampos As String()) New XElement(sTipo,
            Enumerable.Range(0, aCampos.Length \ 2).Select(Function(i) New XElement(VALRIRIA + aCampos(2 * i), aCampos(2 * i + 1))))
        Dim oResultadoOp As XElement = New XElement(ns + (oOperacion.Name.LocalName & "Result"))
        Select Case oOperacion.Name.LocalName
            Case "BuscarListaFacturas"
                If Valor("factura") = "FALLO" Then
                    Return New XElement(XName.Get("Fault", SOAP), New XElement("faultcode", "soap:Server"), New XElement("faultstring", "SAP"))
                End If
                For Each sTipo As String In If(Valor("tipo_factura") = "T", {"C", "A"}, {Valor("tipo_factura")})
                    oResultadoOp.Add(Fila(ns + "clsFactura", {"FACTURA", Valor("factura") & sTipo, "TIPO_FACTURA", sTipo}))
                Next
            Case "BuscarEstadisticasConsumos"
                oResultadoOp.Add(New XElement(VALRIRIA + "LISTACONSUMOS",
                    Fila(VALRIRIA + "cls_ZES_STATISTICS_BILL", {"PZA_MES", "1", "MES_CNS", Valor("mes_inicial"), "ANY_CNS", Valor("anyo_inicial")}),
                    Fila(VALRIRIA + "cls_ZES_STATISTICS_BILL", {"PZA_MES", "2", "MES_CNS", Valor("mes_final"), "ANY_CNS", Valor("anyo_final")})))
            Case "BuscarListaDetallePuntosBonos"
                oResultadoOp.Add(New XElement(VALRIRIA + "listaRespuestaDetallePuntosBonos",
                    Fila(VALRIRIA + "clsDetallePuntosBono", {"BONO", Valor("bono"), "PUNTOS", "30", "CLIENTE", Valor("cliente_manager")})))
        End Select
        Return New XElement(ns + (oOperacion.Name.LocalName & "Response"), oResultadoOp)
    End Function

    <Test()> Public Sub Busqueda_de_facturas_por_la_ventana_de_espera_devuelve_las_facturas()
        Assert.AreEqual(CInt(eErrores.enumOK) & ":F1C/C,F1A/A", Llamadas().BuscarFacturas("F1"))
    End Sub

    <Test()> Public Sub Busqueda_de_facturas_con_fallo_del_servicio_devuelve_excepcion_y_ninguna_lista()
        Assert.AreEqual(CInt(eErrores.enumEXCEPCION) & ":", Llamadas().BuscarFacturas("FALLO"))
    End Sub

    <Test()> Public Sub Estadisticas_piden_meses_enteros_sin_ceros_delante()
        ' 15 March to 31 May goes out as month 3 to month 5 of 2026.
        Assert.AreEqual(CInt(eErrores.enumOK) & ":2026-3=1,2026-5=2", Llamadas().BuscarEstadisticas())
    End Sub

    <Test()> Public Sub Detalle_de_puntos_por_la_ventana_de_espera_pide_el_bono_del_gestor()
        Assert.AreEqual(CInt(eErrores.enumOK) & ":GEST1/B77/30", Llamadas().BuscarPuntos("B77"))
    End Sub

End Class
