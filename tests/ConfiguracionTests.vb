Imports NUnit.Framework
Imports System.Globalization
Imports System.IO
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The FFS workshop configuration as its panels reach the stand-in lab server (stubs/LabServer,
''' started on free loopback ports from its seed.xml) through the wait-window codes: the client's
''' OMA tags of configuracion_taller (131 save, 110 load), the tables of anillas, marcas_laser,
''' macros_talla and espesores (104-109 loads, 121-127 saves), semiterminados (111 blanks, 112
''' families, manufacturers and normalised index, 123 blanks, 128 families and 130 manufacturers
''' saved from the local database's tables), productos_y_credito (100, 143) and the jobs of
''' jobs_omain and peticiones_talla (101, 102, 103) of orders sent as LabServerTests sends them.
''' The calls run in a domain whose configuration points the FreeForm proxy and the order's WCF
''' service at it.
''' </summary>
<TestFixture()> Public Class ConfiguracionTests

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig, sDatos, sXdg As String

    ''' <summary>Runs wait-window codes with a query object, as the FFS panels pass it.</summary>
    Public Class LlamadasFFS
        Inherits MarshalByRefObject

        Public Sub New()
            Pruebas.ConservarAppSettings()
        End Sub

        Private Function Servicio(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal oConsulta As clsConsultaTablasFFS) As Integer
            Model.ModelLocator.GetInstance().Cliente = New clsCliente With {.CLIENTE = sCliente}
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, oConsultaTablaFFS:=oConsulta)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>The return code and the text the query object holds afterwards.</summary>
        Public Function Ejecutar(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal sCadena As String) As String()
            Dim oConsulta As New clsConsultaTablasFFS With {.sCadena = sCadena}
            Return {CStr(Servicio(iCodigo, sCliente, oConsulta)), oConsulta.sCadena}
        End Function

        ''' <summary>
        ''' What the panels of rings (104/121, bConPrisma as its choice), laser marks (105/125, in
        ''' the product sProducto), macros (107/122) and thicknesses (108/126, 109/127) do: load,
        ''' with sNueva change the first row's sColumna to oValor, delete the second and insert one
        ''' (sInsertaRow) keyed sNueva, in the product shown; Guardar (the save with GetChanges) and
        ''' load again. Gives Allows and the rows then loaded, "sClave=sColumna".
        ''' </summary>
        Public Function Tabla(ByVal iCarga As Integer, ByVal iGuardado As Integer, ByVal sCliente As String, ByVal sClave As String, ByVal sColumna As String,
                              Optional ByVal oValor As Object = Nothing, Optional ByVal sNueva As String = Nothing,
                              Optional ByVal bConPrisma As Boolean = False, Optional ByVal sProducto As String = Nothing) As String()
            Dim oConsulta As New clsConsultaTablasFFS With {.bConPrisma = bConPrisma, .sProducto = sProducto}
            Servicio(iCarga, sCliente, oConsulta)
            Dim dt As DataTable = oConsulta.oDataTable
            dt.AcceptChanges()
            If sNueva IsNot Nothing Then
                dt.Rows(0)(sColumna) = oValor
                dt.Rows(1).Delete()
                Utilidades.sInsertaRow(oConsulta, "Tabla")
                dt.Rows(dt.Rows.Count - 1)(sClave) = sNueva
                If sProducto IsNot Nothing Then dt.Rows(dt.Rows.Count - 1)("id_producto") = sProducto
            End If
            oConsulta.oDataTable = dt.GetChanges()
            Assert.AreEqual(0, Servicio(iGuardado, sCliente, oConsulta))
            Servicio(iCarga, sCliente, oConsulta)
            Return {CStr(oConsulta.oDataTable.ExtendedProperties("Allows"))}.Concat(oConsulta.oDataTable.Rows.Cast(Of DataRow).
                Select(Function(f) CStr(f(sClave)) & "=" & Convert.ToString(f(sColumna), CultureInfo.InvariantCulture)).OrderBy(Function(s) s, StringComparer.Ordinal)).ToArray()
        End Function

        ''' <summary>The signed-in client's local database, as the blanks panel keeps it (Utilidades.BBDD).</summary>
        Private Function BaseLocal(ByVal sCliente As String) As Model.clsSQLite
            Model.ModelLocator.GetInstance().Cliente = New clsCliente With {.CLIENTE = sCliente}
            Dim oBD As New Model.clsSQLite(sCliente)
            oBD.CrearBD()
            Utilidades.BBDD = oBD
            Return oBD
        End Function

        ''' <summary>
        ''' The "+" dialogs of semiterminados on the lists BuscaFamiliasIFabricantes keeps (112
        ''' merged into the local database and read from it): a manufacturer added in ModFabricantes
        ''' and accepted (130), then a family of it added in ModFamilias and accepted (128), each
        ''' numbered after the highest held, as Alta does; the changes saved go into the local
        ''' database. Gives both codes, then the manufacturers "id desc" and the families "id
        ''' manufacturer desc" that 112 brings next.
        ''' </summary>
        Public Function AltaFabricanteYFamilia(ByVal sCliente As String, ByVal sFabricante As String, ByVal sFamilia As String, ByVal dIndice As Decimal) As String()
            Model.ModelLocator.GetInstance().DatosConfig.CUSTOMERNO = sCliente
            Dim oBD As Model.clsSQLite = BaseLocal(sCliente)
            Dim oConsulta As New clsConsultaTablasFFS
            Servicio(eServicios.eDescargaTablaSTFamilia, sCliente, oConsulta)
            oBD.Actualizar_ST_FAMILIAS(oConsulta.oDataSet.Tables(0))
            oBD.Actualizar_ST_FABRICANTES(oConsulta.oDataSet.Tables(1))
            Dim dtFamilias As DataTable = oBD.ObtieneTablaST_FAMILIAS(), dtFabricantes As DataTable = oBD.ObtieneTablaST_FABRICANTES()
            ' Named as BuscaFamiliasIFabricantes names them: a table goes to the lab only with a name.
            dtFamilias.TableName = "Table" : dtFamilias.AcceptChanges()
            dtFabricantes.TableName = "ST_FABRICANTES" : dtFabricantes.AcceptChanges()

            Dim iFabricante As Integer = CInt(dtFabricantes.Select("id_fabricante>=0", "id_fabricante DESC")(0)("id_fabricante")) + 1
            Dim oFila As DataRow = dtFabricantes.NewRow()
            oFila("id_fabricante") = iFabricante : oFila("desc_fabricante") = sFabricante : oFila("id_cliente") = sCliente
            dtFabricantes.Rows.Add(oFila)
            oConsulta = New clsConsultaTablasFFS With {.oDataTable = dtFabricantes.GetChanges()}
            Dim aCodigos As String() = {CStr(Servicio(eServicios.eGuardaDatosSTFabricante, sCliente, oConsulta)), ""}
            oBD.Actualizar_ST_FABRICANTES(oConsulta.oDataTable)

            oFila = dtFamilias.NewRow()
            oFila("id_cliente") = sCliente : oFila("id_familia") = CInt(dtFamilias.Select("id_familia>=0", "id_familia DESC")(0)("id_familia")) + 1
            oFila("descripcion") = sFamilia : oFila("id_fabricante") = iFabricante : oFila("lind") = dIndice : oFila("densidad") = 0 : oFila("foco") = "" : oFila("id_registro") = 1
            dtFamilias.Rows.Add(oFila)
            oConsulta = New clsConsultaTablasFFS With {.oDataTable = dtFamilias.GetChanges()}
            aCodigos(1) = CStr(Servicio(eServicios.eGuardaDatosSTFamilia, sCliente, oConsulta))
            oBD.Actualizar_ST_FAMILIAS(oConsulta.oDataTable)
            oBD.Cerrar()

            Servicio(eServicios.eDescargaTablaSTFamilia, sCliente, oConsulta)
            Return aCodigos.Concat(oConsulta.oDataSet.Tables(1).Rows.Cast(Of DataRow).Select(Function(f) CStr(f("id_fabricante")) & " " & CStr(f("desc_fabricante")))).
                Concat(oConsulta.oDataSet.Tables(0).Rows.Cast(Of DataRow).Select(Function(f) CStr(f("id_familia")) & " " & CStr(f("id_fabricante")) & " " & CStr(f("descripcion")))).ToArray()
        End Function

        ''' <summary>
        ''' semiterminados after its load (111 with no family or manufacturer chosen, merged into
        ''' the local database and shown from it): a blank added as Añadir builds it, for the client
        ''' of the first blank loaded, and Guardar (123 with GetChanges, then into the local
        ''' database). Gives the code and the blanks, "opc/id_cliente/frnt/Cantidad", that 111 then
        ''' brings with the blank's family and manufacturer chosen.
        ''' </summary>
        Public Function AnadirSemiterminado(ByVal sCliente As String, ByVal sOPC As String, ByVal iFamilia As Integer, ByVal iFabricante As Integer, ByVal dFrnt As Decimal, ByVal iCantidad As Integer) As String()
            Dim oBD As Model.clsSQLite = BaseLocal(sCliente)
            Dim oConsulta As New clsConsultaTablasFFS With {.iIDFamilia = -999, .iIDFabricante = -999}
            Servicio(eServicios.eDescargaTablaSemiterminados, sCliente, oConsulta)
            Dim oIdCliente As Object = oConsulta.oDataTable.Rows(0)("alroza_semiterminados-id_cliente")
            oBD.Actualizar_SEMITERMINADOS(oConsulta.oDataTable)
            Dim dt As DataTable = oBD.ObtieneTablaSemiterminados()
            dt.TableName = "Table"
            dt.Columns.Add(New DataColumn("SELECCION") With {.DefaultValue = "X"})
            dt.AcceptChanges()

            Dim oFila As DataRow = dt.NewRow()
            oFila("alroza_semiterminados-opc") = sOPC : oFila("alroza_semiterminados-id_cliente") = oIdCliente
            oFila("alroza_semiterminados-id_familia") = iFamilia : oFila("alroza_semiterminados-id_Fabricante") = iFabricante
            oFila("alroza_semiterminados-frnt") = dFrnt : oFila("alroza_semiterminados-TIND") = 1.523 : oFila("alroza_semiterminados-Cantidad") = iCantidad
            dt.Rows.Add(oFila)
            oConsulta.oDataTable = dt.GetChanges()
            Dim iCodigo As Integer = Servicio(eServicios.eGuardaDatosSemiterminados, sCliente, oConsulta)
            oBD.Actualizar_SEMITERMINADOS(oConsulta.oDataTable)
            oBD.Cerrar()

            oConsulta = New clsConsultaTablasFFS With {.iIDFamilia = iFamilia, .iIDFabricante = iFabricante}
            Servicio(eServicios.eDescargaTablaSemiterminados, sCliente, oConsulta)
            Return {CStr(iCodigo)}.Concat(oConsulta.oDataTable.Rows.Cast(Of DataRow).Select(Function(f) CStr(f("alroza_semiterminados-opc")) & "/" & CStr(f("alroza_semiterminados-id_cliente")) & "/" &
                Convert.ToString(f("alroza_semiterminados-frnt"), CultureInfo.InvariantCulture) & "/" & CStr(f("alroza_semiterminados-Cantidad")))).ToArray()
        End Function

        ''' <summary>productos_y_credito's products (100, its first table): the code and each id_producto.</summary>
        Public Function Productos(ByVal sCliente As String) As String()
            Dim oConsulta As New clsConsultaTablasFFS
            Dim iCodigo As Integer = Servicio(eServicios.eDescargaTablaProductos, sCliente, oConsulta)
            Return {CStr(iCodigo)}.Concat(oConsulta.oDataSet.Tables(0).Rows.Cast(Of DataRow).Select(Function(f) CStr(f("id_producto")))).ToArray()
        End Function

        ''' <summary>productos_y_credito's credit (143): the code and its four boxes, a DBNull empty.</summary>
        Public Function Credito(ByVal sCliente As String) As String()
            Dim oConsulta As New clsConsultaTablasFFS
            Dim iCodigo As Integer = Servicio(eServicios.eConsultaCredito, sCliente, oConsulta)
            Dim oFila As DataRow = oConsulta.oDataSet.Tables(0).Rows(0)
            Return {CStr(iCodigo)}.Concat({"bonus_restantes", "bonus_local", "bonus_clicks", "bonus_clicks_local"}.Select(Function(c) Convert.ToString(oFila(c)))).ToArray()
        End Function

        ''' <summary>
        ''' Buscar of jobs_omain (101) or of peticiones_talla (103) over the days its pickers give,
        ''' sent as yyyy-MM-dd with no job or product: the jobs listed.
        ''' </summary>
        Public Function Trabajos(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal dDesde As Date, ByVal dHasta As Date) As String()
            Dim oConsulta As New clsConsultaTablasFFS With {.FECHA_DESDE = Format(dDesde, "yyyy-MM-dd"), .FECHA_HASTA = Format(dHasta, "yyyy-MM-dd"), .sJOB = "", .sProducto = ""}
            Assert.AreEqual(0, Servicio(iCodigo, sCliente, oConsulta))
            Return oConsulta.oDataSet.Tables(0).Rows.Cast(Of DataRow).Select(Function(f) CStr(f("job"))).ToArray()
        End Function

        ''' <summary>
        ''' A double click on the job sJob of jobs_omain's default week (101): its OMA IN (102 with
        ''' the row's JOB and id_oma), as DetalleOMA shows it.
        ''' </summary>
        Public Function OMA(ByVal sCliente As String, ByVal sJob As String) As String
            Dim oConsulta As New clsConsultaTablasFFS With {.FECHA_DESDE = Format(Today.AddDays(-7), "yyyy-MM-dd"), .FECHA_HASTA = Format(Today, "yyyy-MM-dd"), .sProducto = ""}
            Servicio(eServicios.eDescargaTablaOMAS, sCliente, oConsulta)
            Dim oFila As DataRow = oConsulta.oDataSet.Tables(0).Rows.Cast(Of DataRow).First(Function(f) CStr(f("JOB")) = sJob)
            oConsulta = New clsConsultaTablasFFS With {.sJOB = oFila("JOB"), .sID_JOB = oFila("id_oma"), .bOMAIN = True}
            Assert.AreEqual(0, Servicio(eServicios.eDescargaOMA, sCliente, oConsulta))
            Return oConsulta.sCadena
        End Function

        ''' <summary>
        ''' What semiterminados loads: the blanks with no manufacturer or family chosen (111 with
        ''' -999) and then 112. Gives the code, each blank "opc/id_cliente" and the rows of each
        ''' table of 112.
        ''' </summary>
        Public Function Semiterminados(ByVal sCliente As String) As String()
            Dim oConsulta As New clsConsultaTablasFFS With {.iIDFamilia = -999, .iIDFabricante = -999}
            Dim aBlancos As String() = {CStr(Servicio(eServicios.eDescargaTablaSemiterminados, sCliente, oConsulta))}.Concat(oConsulta.oDataTable.Rows.Cast(Of DataRow).
                Select(Function(f) CStr(f("alroza_semiterminados-opc")) & "/" & CStr(f("alroza_semiterminados-id_cliente")))).ToArray()
            Servicio(eServicios.eDescargaTablaSTFamilia, sCliente, oConsulta)
            Return aBlancos.Concat(oConsulta.oDataSet.Tables.Cast(Of DataTable).Select(Function(t) CStr(t.Rows.Count))).ToArray()
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iPuerto As Integer = PuertoLibre(), iWcf As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iPuerto, iWcf, PuertoLibre())
        sDatos = NuevaCarpetaDatos(sXdg)
        sConfig = Path.Combine(Path.GetTempPath(), "ConfiguracionTests" & iPuerto & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""URLWebServiceFreeFormSolutions"" value=""http://127.0.0.1:" & iPuerto & "/WSAlrozaFFSR.asmx"" />" &
            "<add key=""CarpetaDatos"" value=""User"" /><add key=""EntornoAppConfig"" value=""PRUEBAS"" /><add key=""NombreBD"" value=""alroza.sqlite"" />" &
            "<add key=""ServicioTimeout"" value=""1"" />" &
            "</appSettings><system.serviceModel><client>" &
            "<endpoint address=""http://127.0.0.1:" & iWcf & "/ServRefEnviarPedido"" binding=""basicHttpBinding"" contract=""ServRefEnviarPedido.IwcfEnviarPedido"" />" &
            "</client></system.serviceModel></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Kill()
        File.Delete(sConfig)
        BorrarCarpetaDatos(sDatos, sXdg)
    End Sub

    <TearDown()> Public Sub Descargar()
        Pruebas.Descargar(oDominio)
    End Sub

    Private Function Llamadas() As LlamadasFFS
        Pruebas.Descargar(oDominio)
        Return EnDominio(Of LlamadasFFS)("FFS", sConfig, oDominio)
    End Function

    ''' <summary>
    ''' Client 10001's order in mode sModo, as LabServerTests sends it from the order screen: its
    ''' number, or, for one sent for review, which has none, the lab's reference of it.
    ''' </summary>
    Private Function Enviar(ByVal sModo As String) As String
        Dim sReferencia As String = ""
        Dim sPedido As String = NuevasLlamadas(Of LabServerTests.Llamadas)("Pedido", sConfig, oDominio, False).EnviarPedido(sModo, "SV15", sReferencia:=sReferencia)(1)
        Return If(sPedido <> "", sPedido, sReferencia)
    End Function

    <Test()> Public Sub Las_etiquetas_OMA_del_taller_se_guardan_y_se_recuperan()
        Dim oLlamadas As LlamadasFFS = Llamadas()
        Dim sOMA As String = "LMATTYPE=1;1" & vbLf & "BCERIN=0.5;0.5" & vbLf
        Assert.AreEqual("0", oLlamadas.Ejecutar(eServicios.eGuardaDatosOMAPersonalizada, "10001", sOMA)(0))
        Assert.AreEqual({"0", sOMA}, oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "10001", ""))
        ' Another client's configuration stays apart; an unknown one gets the lab's error code.
        Assert.AreEqual({"0", ""}, oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "10002", "").Select(Function(s) s & ""))
        Assert.AreEqual("-1", oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "99999", "")(0))
    End Sub

    <Test()> Public Sub Una_tabla_del_taller_se_edita_y_guarda_sus_cambios()
        Dim oLlamadas As LlamadasFFS = Llamadas()
        ' Guardar with nothing changed sends no table, and the lab keeps the rows.
        Assert.AreEqual({"W", "PR15=2.2", "SV15=2.0", "SV16=1.5"}, oLlamadas.Tabla(108, 126, "10001", "id_producto", "espesor_centro_min"))
        ' Only the changed, deleted and added rows go: the others stay as they were.
        Assert.AreEqual({"W", "PR15=2.2", "SV15=2.5", "SV99="}, oLlamadas.Tabla(108, 126, "10001", "id_producto", "espesor_centro_min", 2.5D, "SV99"))
    End Sub

    <Test()> Public Sub Anillas_macros_marcas_laser_y_espesores_de_borde_guardan_sus_cambios()
        Dim oLlamadas As LlamadasFFS = Llamadas()
        ' Each panel: its first row changed, the second deleted, one added.
        Assert.AreEqual({"W", "A55=52", "A70="}, oLlamadas.Tabla(104, 121, "10001", "anilla", "diametro_min", 52D, "A70", bConPrisma:=True))
        ' The rings with prism are a table of their own: those without keep theirs.
        Assert.AreEqual({"W", "A55=50", "A60=55"}, oLlamadas.Tabla(104, 121, "10001", "anilla", "diametro_min"))
        Assert.AreEqual({"W", "M01=Biselado fino", "M99="}, oLlamadas.Tabla(107, 122, "10001", "macro", "descripcion", "Biselado fino", "M99"))
        Assert.AreEqual({"W", "ARCO=", "CRUZ=1.5"}, oLlamadas.Tabla(105, 125, "10001", "marca", "posicion_x", 1.5D, "ARCO", sProducto:="PR15"))
        Assert.AreEqual({"W", "SV15=5.5", "SV99="}, oLlamadas.Tabla(109, 127, "10001", "id_producto", "espesor_borde_max", 5.5D, "SV99"))
    End Sub

    <Test()> Public Sub Los_semiterminados_llegan_sin_filtro_y_las_familias_con_el_indice_normalizado()
        ' Each blank carries the client new blanks take; 112 gives families, manufacturers and the index.
        Assert.AreEqual({"0", "B0450/10001", "B0650/10001", "C0400/10001", "2", "2", "4"}, Llamadas().Semiterminados("10001"))
    End Sub

    <Test()> Public Sub Un_fabricante_y_una_familia_nuevos_se_guardan_tras_los_del_cliente()
        ' Client 10002 has manufacturer 1 and its family 1: the new ones are the 2nd of each.
        Assert.AreEqual({"0", "0", "1 Lentes Norte", "2 Ópticas Sur", "1 1 Orgánico 1.5", "2 2 Trivex 1.53"},
                        Llamadas().AltaFabricanteYFamilia("10002", "Ópticas Sur", "Trivex 1.53", 1.53D))
    End Sub

    <Test()> Public Sub Un_semiterminado_anadido_se_guarda_en_su_familia()
        ' Client 10002's blanks are all of family 1: with family 2 chosen only the new one comes, with the client its blanks carry.
        Assert.AreEqual({"0", "B0550/10002/5.5/4"}, Llamadas().AnadirSemiterminado("10002", "B0550", 2, 2, 5.5D, 4))
    End Sub

    <Test()> Public Sub Los_productos_son_la_oferta_y_el_credito_baja_con_cada_trabajo()
        Dim oSemilla As XElement = Semilla()
        Dim oCredito As XElement = oSemilla.Elements("Client").First(Function(c) CStr(c.Attribute("Code")) = "10001").Element("Credito")
        Dim aAntes As String() = Llamadas().Credito("10001")
        Assert.AreEqual({"0"}.Concat(oSemilla.Element("clsOferta").Element("listOFT_LENTES").Elements().Select(Function(l) l.Element("JER_EDI_NET").Value)), Llamadas().Productos("10001"))
        Enviar("L")
        ' The prepaid jobs left drop by the one placed; the rest is the seed's.
        Assert.AreEqual({"0", CStr(CInt(aAntes(1)) - 1), CStr(oCredito.Attribute("Local")), CStr(oCredito.Attribute("Clicks")), CStr(oCredito.Attribute("ClicksLocal"))}, Llamadas().Credito("10001"))
    End Sub

    <Test()> Public Sub Un_pedido_enviado_es_un_trabajo_con_su_OMA_y_uno_a_revisar_una_peticion()
        Dim sTrabajo As String = Enviar("L")
        Dim sPeticion As String = Enviar("A")
        Dim oLlamadas As LlamadasFFS = Llamadas()
        ' Placed today: in jobs_omain's week, not in one that ends yesterday.
        Assert.That(oLlamadas.Trabajos(eServicios.eDescargaTablaOMAS, "10001", Today.AddDays(-7), Today), Has.Member(sTrabajo))
        Assert.That(oLlamadas.Trabajos(eServicios.eDescargaTablaOMAS, "10001", Today.AddDays(-8), Today.AddDays(-1)), Has.No.Member(sTrabajo))
        ' Its OMA: the job, the client and the right lens sent (no left one).
        Assert.AreEqual({"JOB=" & sTrabajo, "CLIENT=10001", "LNAM=SV15;"}, oLlamadas.OMA("10001", sTrabajo).Split({vbCrLf, vbLf}, StringSplitOptions.None).Take(3))
        ' The one sent for review has no order number yet: it is a size request, listed by the
        ' lab's reference, and no job.
        Assert.That(oLlamadas.Trabajos(eServicios.eDescargaTablaPeticiones, "10001", Today.AddDays(-7), Today), Has.Member(sPeticion))
        Assert.That(oLlamadas.Trabajos(eServicios.eDescargaTablaOMAS, "10001", Today.AddDays(-7), Today), Has.No.Member(sPeticion))
    End Sub

End Class
