Imports NUnit.Framework
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports System.Text.RegularExpressions
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' What the application loads from its own assembly by name: the manifest resources (strings,
''' Entity Framework model, .rdlc layouts), the WPF ".g" files that the code and the XAML ask for,
''' and the reports against the data and parameters their windows hand them.
''' </summary>
<TestFixture()> Public Class RecursosTests

    Private Shared ReadOnly oApp As Assembly = GetType(dsListaBusqueda).Assembly

    ''' <summary>ResourceManager base names, the "res://" model, ComponentResourceManager and every ReportEmbeddedResource.</summary>
    Private Shared ReadOnly aManifiesto As String() = {
        "Cylarel.Midetec.Aplicacion.Resources.Strings.resources", "Cylarel.Midetec.Aplicacion.frmZaldaNix.resources",
        "Dao.ModelCylarelDB.csdl", "Dao.ModelCylarelDB.ssdl", "Dao.ModelCylarelDB.msl",
        "Cylarel.Midetec.Aplicacion.ImpresionLista.rdlc", "Cylarel.Midetec.Aplicacion.ImpresionLista_SOLNELOR.rdlc",
        "Cylarel.Midetec.Aplicacion.ImpresionDevoluciones.rdlc", "Cylarel.Midetec.Aplicacion.ImpresionDevoluciones_SOLNELOR.rdlc",
        "Cylarel.Midetec.Aplicacion.ImpresionListaDevoluciones.rdlc", "Cylarel.Midetec.Aplicacion.ImpresionListaDevoluciones_SOLNELOR.rdlc",
        "Cylarel.Midetec.Aplicacion.ImpresionListaFacturas.rdlc", "Cylarel.Midetec.Aplicacion.ImpresionListaFacturas_COTSA.rdlc",
        "Cylarel.Midetec.Aplicacion.ImpresionListaPuntosBonos.rdlc", "Cylarel.Midetec.Aplicacion.ImpresionListaPuntosBonos_COTSA.rdlc",
        "Cylarel.Midetec.Aplicacion.PedidoNew.rdlc", "Cylarel.Midetec.Aplicacion.PedidoNewCOTSA.rdlc"}

    ''' <summary>".g" keys: those the code reads through ResourceManager(...".g") and SplashScreen, then the XAML image sources, resolved from each view's folder.</summary>
    Private Shared ReadOnly aFicherosG As String() = {
        "resources/assets/logoapp.png", "resources/assets/logoappsolnelor.png", "resources/assets/logo_lorsarex-cylarel.jpg",
        "resources/assets/logo-solnelor.jpg", "resources/assets/logo-solnelor-cot.jpg", "resources/assets/lorsarexblanco.fw.png",
        "resources/assets/fonts/3of9_new.ttf", "documents/plantillainformemedcare_5.pdf", "documents/plantillainformevaltelor_1.pdf", "preload4.gif",
        "graphics/search-icon.jpg", "graphics/addfile.png", "graphics/deletefile.png", "graphics/save.png", "view/images/close_pressed.png",
        "images/centroszonas/etiquetascertificadosypedidos.png", "images/centroszonas/configuracion.png", "images/centroszonas/suministromaterial.png",
        "imagenes/iconos/buscar/pops_btn_reset.png", "imagenes/transportista/track_b.png", "imagenes/agenda/borrar/papelera_14x18.png",
        "imagenes/agenda/devol_pedidos_24x24.png", "imagenes/iconos/devolucion/devol_button_night_v1_24x24_negro_b.png",
        "resources/menuarticulos/icondisponibilidad.png", "resources/menuarticulos/iiconoadd.png", "resources/pedido/imagenclip.png",
        "resources/menulateral/iiconodelete.png", "iconos/cancelar.png", "iconos/volver_data_datos.png", "iconos/duplicar.png", "iconos/imprimir.png",
        "iconos/botonera_arriba.png", "iconos/puntoseditarpedido.png", "iconos/informecalculatillas.png", "images/deletecesta.png",
        "images/refresh_32x32.png", "aplicacion/resources/images/guardar.ico", "aplicacion/resources/images/limpiar.ico", "aplicacion/resources/images/papelera.ico"}

    <Test()> Public Sub Recursos_que_nombra_el_codigo_estan_en_el_ensamblado()
        Assert.That(oApp.GetManifestResourceNames(), [Is].SupersetOf(aManifiesto))
        Dim lClavesG As New List(Of String)
        Using oLector As New ResourceReader(oApp.GetManifestResourceStream(oApp.GetName().Name & ".g.resources"))
            Dim e As IDictionaryEnumerator = oLector.GetEnumerator()
            While e.MoveNext()
                lClavesG.Add(CStr(e.Key))
            End While
        End Using
        Assert.That(lClavesG, [Is].SupersetOf(aFicherosG))
    End Sub

    <Test()> Public Sub Textos_se_leen_en_la_cultura_que_elige_el_login()
        Dim oCultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture
        Try
            ' Login sets one of its six cultures; the neutral Strings.resx serves them all.
            Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("fr-FR")
            Assert.IsNotEmpty(Resources.Strings.aceptar)
            Assert.IsNotEmpty(Resources.Strings.ResourceManager.GetString("aviso_instalacion_fuente_barcode"))
        Finally
            Threading.Thread.CurrentThread.CurrentUICulture = oCultura
        End Try
    End Sub

    ''' <summary>Login's copies of the MedCare template and the barcode font out of the ".g" resources.</summary>
    <Test()> Public Sub Login_copia_la_plantilla_y_la_fuente_incrustadas()
        Dim sCarpeta As String = Path.Combine(Path.GetTempPath(), "RecursosTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sCarpeta)
        Try
            Utilidades.CargarPantillaMedCare(sCarpeta, "PlantillaInformeMedCare_5.pdf")
            Utilidades.CargarFuenteBarcode(sCarpeta, "3OF9_NEW.TTF")
            Dim aPdf As Byte() = File.ReadAllBytes(Path.Combine(sCarpeta, "PlantillaInformeMedCare_5.pdf"))
            Assert.AreEqual("%PDF", Text.Encoding.ASCII.GetString(aPdf, 0, 4))
            Assert.Greater(New FileInfo(Path.Combine(sCarpeta, "3OF9_NEW.TTF")).Length, 0)
        Finally
            Directory.Delete(sCarpeta, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each Reporting window's layouts, the name it gives its ReportDataSource, the rows it hands
    ''' in and the parameters it sets. A real viewer refuses a parameter or data set the layout
    ''' doesn't declare, and a field or parameter the layout reads but doesn't declare.
    ''' </summary>
    <Test()> Public Sub Informes_declaran_los_datos_y_parametros_de_su_ventana()
        Dim aInformes = {
            New With {.Rdlc = {"ImpresionLista", "ImpresionLista_SOLNELOR"}, .DataSet = "dsListaBusqueda_ListaBusqueda",
                      .Columnas = (New dsListaBusqueda).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName),
                      .Parametros = "NumPedido Referencia Fecha Hora Prevision NuevaPrevision Lente RX Esfera Cilindro Eje Adicion Estado tipoReport TitoloReport PiePaginaReport Cliente"},
            New With {.Rdlc = {"ImpresionDevoluciones", "ImpresionDevoluciones_SOLNELOR", "ImpresionListaDevoluciones", "ImpresionListaDevoluciones_SOLNELOR"}, .DataSet = "dsListaDevoluciones_DataTable1",
                      .Columnas = (New dsListaDevoluciones).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName),
                      .Parametros = "Devolucion FechaDevolucion Pedido FechaPedido Ojo MotivoDevolucion Estado tipoReport ABGRU BEZEI OBSERV RECOGIDA TitoloReport PiePaginaReport " &
                                    "TituloCliente CLIENTE CLIENTE_NOMBRE REF_CLIENTE PRODUCTO_OD PRODUCTO_OI DireccionEnvio Aviso ContieneComprobacion importante MensajeImportanteDevolucion"},
            New With {.Rdlc = {"ImpresionListaFacturas", "ImpresionListaFacturas_COTSA"}, .DataSet = "dsListaFacturas_DataTable1",
                      .Columnas = (New dsListaFacturas).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName),
                      .Parametros = "Factura Fecha Bruto Neto IVA Importe TipoFactura tipoReport TitoloReport PiePaginaReport"},
            New With {.Rdlc = {"ImpresionListaPuntosBonos", "ImpresionListaPuntosBonos_COTSA"}, .DataSet = "dsListaDetallePuntosBonos_DataTable1",
                      .Columnas = (New dsListaDetallePuntosBonos).Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName),
                      .Parametros = "Cliente Bono Producto Descripcion Puntos Importe tipoReport TitoloReport PiePaginaReport EnunciadoInformeCliente EnunciadoInformeBono"},
            New With {.Rdlc = {"PedidoNew", "PedidoNewCOTSA"}, .DataSet = "ListaPedidos",
                      .Columnas = GetType(clsPedido).GetProperties().Select(Function(p) p.Name),
                      .Parametros = "lblNumPedidos lblCliente lblFecha lblDatosBasicos lblReferencia lblEsfera lblCilindro lblEje lblAdicion lblOD lblOI lblOjo_derecho " &
                                    "lblOjo_izquierdo lblLente lblDiametro lblTrataColo lblSuplementos lblPie lblEspesorMin lblEspesorMax lblEspesorCentro lblBase " &
                                    "lblBaseInterior lblAbertura lblGraduacionResultante lblTratamiento lblBaseEspecial lblDescentramiento lblPrisma lblTipoDeLente " &
                                    "lblBiseladoRemoto lblPrecalibrado lblEspesorEspecial lblDatosTecnicos lblForma lblCalibre lblPuente lblAlturaBoxing lblDNP " &
                                    "lblAlturaMontaje lblColoracion lblFotocromatico lblMontaje"}}

        For Each oInforme In aInformes
            For Each sRdlc As String In oInforme.Rdlc
                Dim oXml As XDocument
                Using s As Stream = oApp.GetManifestResourceStream("Cylarel.Midetec.Aplicacion." & sRdlc & ".rdlc")
                    oXml = XDocument.Load(s)
                End Using
                Dim sTexto As String = oXml.ToString()
                Dim Nombres = Function(sElemento As String) oXml.Descendants().Where(Function(x) x.Name.LocalName = sElemento).Select(Function(x) CStr(x.Attribute("Name"))).ToList()
                Dim lCampos = oXml.Descendants().Where(Function(x) x.Name.LocalName = "DataField").Select(Function(x) x.Value).ToList()

                Assert.AreEqual({oInforme.DataSet}, Nombres("DataSet").ToArray(), sRdlc)
                Assert.That(oInforme.Columnas, [Is].SupersetOf(lCampos), sRdlc)
                Assert.That(Nombres("ReportParameter"), [Is].EquivalentTo(oInforme.Parametros.Split(" "c)), sRdlc)
                Assert.That(Nombres("Field"), [Is].SupersetOf(Regex.Matches(sTexto, "Fields!(\w+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct()), sRdlc)
                Assert.That(Nombres("ReportParameter"), [Is].SupersetOf(Regex.Matches(sTexto, "Parameters!(\w+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Distinct()), sRdlc)
            Next
        Next
    End Sub

End Class
