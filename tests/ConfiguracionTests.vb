Imports NUnit.Framework
Imports System.Globalization
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The FFS workshop configuration as its panels reach the stand-in lab server (stubs/LabServer,
''' started on free loopback ports from its seed.xml) through the wait-window codes: the client's
''' OMA tags of configuracion_taller (131 save, 110 load), the thickness table of espesores (108
''' load, 126 save) and the loads of semiterminados (111 blanks, 112 families, manufacturers and
''' normalised index). The calls run in a domain whose configuration points the FreeForm proxy at it.
''' </summary>
<TestFixture()> Public Class ConfiguracionTests

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String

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
        ''' What espesores does: load (108), with bEditar change the first row, delete the second
        ''' and insert one, Guardar (126 with GetChanges) and load again. Gives Allows and the rows
        ''' then loaded, "id_producto=espesor_centro_min".
        ''' </summary>
        Public Function Espesores(ByVal sCliente As String, ByVal bEditar As Boolean) As String()
            Dim oConsulta As New clsConsultaTablasFFS
            Servicio(eServicios.eDescargaTablaEspesores, sCliente, oConsulta)
            Dim dt As DataTable = oConsulta.oDataTable
            dt.AcceptChanges()
            If bEditar Then
                dt.Rows(0)("espesor_centro_min") = 2.5D
                dt.Rows(1).Delete()
                Utilidades.sInsertaRow(oConsulta, "Espesores")
                dt.Rows(dt.Rows.Count - 1)("id_producto") = "SV99"
            End If
            oConsulta.oDataTable = dt.GetChanges()
            Assert.AreEqual(0, Servicio(eServicios.eGuardaDatosEspesores, sCliente, oConsulta))
            Servicio(eServicios.eDescargaTablaEspesores, sCliente, oConsulta)
            Return {CStr(oConsulta.oDataTable.ExtendedProperties("Allows"))}.Concat(oConsulta.oDataTable.Rows.Cast(Of DataRow).
                Select(Function(f) CStr(f("id_producto")) & "=" & Convert.ToString(f("espesor_centro_min"), CultureInfo.InvariantCulture)).OrderBy(Function(s) s, StringComparer.Ordinal)).ToArray()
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
        Dim iPuerto As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iPuerto, PuertoLibre(), PuertoLibre())
        sConfig = Path.Combine(Path.GetTempPath(), "ConfiguracionTests" & iPuerto & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""URLWebServiceFreeFormSolutions"" value=""http://127.0.0.1:" & iPuerto & "/WSAlrozaFFSR.asmx"" />" &
            "<add key=""CarpetaDatos"" value=""User"" />" &
            "</appSettings></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Kill()
        File.Delete(sConfig)
    End Sub

    <TearDown()> Public Sub Descargar()
        AppDomain.Unload(oDominio)
    End Sub

    Private Function Llamadas() As LlamadasFFS
        Return EnDominio(Of LlamadasFFS)("FFS", sConfig, oDominio)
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
        Assert.AreEqual({"W", "PR15=2.2", "SV15=2.0", "SV16=1.5"}, oLlamadas.Espesores("10001", False))
        ' Only the changed, deleted and added rows go: the others stay as they were.
        Assert.AreEqual({"W", "PR15=2.2", "SV15=2.5", "SV99="}, oLlamadas.Espesores("10001", True))
    End Sub

    <Test()> Public Sub Los_semiterminados_llegan_sin_filtro_y_las_familias_con_el_indice_normalizado()
        ' Each blank carries the client new blanks take; 112 gives families, manufacturers and the index.
        Assert.AreEqual({"0", "B0450/10001", "B0650/10001", "C0400/10001", "2", "2", "4"}, Llamadas().Semiterminados("10001"))
    End Sub

End Class
