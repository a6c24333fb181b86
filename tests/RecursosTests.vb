Imports NUnit.Framework
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports Cylarel.Midetec.Aplicacion.Modulos

''' <summary>
''' What the application loads from its own assembly by name: the manifest resources (strings,
''' Entity Framework model, .rdlc layouts) and the WPF ".g" files that the code and the XAML ask
''' for.
''' </summary>
<TestFixture()> Public Class RecursosTests

    ''' <summary>
    ''' Any type defined in the application assembly leads to it. dsListaBusqueda serves only to
    ''' reach that Assembly, from which both the manifest names and the ".g.resources" stream are
    ''' read.
    ''' </summary>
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

    ''' <summary>
    ''' Checks two layers: the assembly's manifest resource names, then the keys inside its WPF
    ''' ".g.resources" resource, which are the relative paths listed in aFicherosG.
    ''' </summary>
    <Test()> Public Sub Recursos_que_nombra_el_codigo_estan_en_el_ensamblado()
        ' SupersetOf passes when every listed name is present, in any order. Extra resources in
        ' the assembly do not make it fail.
        Assert.That(oApp.GetManifestResourceNames(), [Is].SupersetOf(aManifiesto))
        Dim lClavesG As New List(Of String)
        ' The ".g.resources" stream is named after the assembly's simple name. If no stream has
        ' that name, GetManifestResourceStream returns Nothing and the ResourceReader constructor
        ' throws, so the test fails with an exception rather than an assertion.
        Using oLector As New ResourceReader(oApp.GetManifestResourceStream(oApp.GetName().Name & ".g.resources"))
            Dim e As IDictionaryEnumerator = oLector.GetEnumerator()
            ' Only the keys are collected. The values are never read.
            While e.MoveNext()
                lClavesG.Add(CStr(e.Key))
            End While
        End Using
        ' Key comparison is case-sensitive, so each lower-case path in aFicherosG must match a
        ' stored key exactly.
        Assert.That(lClavesG, [Is].SupersetOf(aFicherosG))
    End Sub

    ''' <summary>Login's copies of the MedCare template and the barcode font out of the ".g" resources.</summary>
    <Test()> Public Sub Login_copia_la_plantilla_y_la_fuente_incrustadas()
        ' A GUID in the folder name gives each run its own folder. The "N" format writes it as 32
        ' hex digits with no dashes.
        Dim sCarpeta As String = Path.Combine(Path.GetTempPath(), "RecursosTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sCarpeta)
        Try
            ' The file names here use a different case from the ".g" keys. Each file is then read
            ' back by the same name it was given.
            Utilidades.CargarPantillaMedCare(sCarpeta, "PlantillaInformeMedCare_5.pdf")
            Utilidades.CargarFuenteBarcode(sCarpeta, "3OF9_NEW.TTF")
            Dim aPdf As Byte() = File.ReadAllBytes(Path.Combine(sCarpeta, "PlantillaInformeMedCare_5.pdf"))
            ' A PDF file starts with the ASCII bytes "%PDF". Checking the first four bytes shows
            ' the copied template is a PDF, not an empty or text file.
            Assert.AreEqual("%PDF", Text.Encoding.ASCII.GetString(aPdf, 0, 4))
            ' For the font, only a non-zero length is checked.
            Assert.Greater(New FileInfo(Path.Combine(sCarpeta, "3OF9_NEW.TTF")).Length, 0)
        Finally
            ' Because this runs in Finally, the folder and everything the copies put there are
            ' deleted even when an assertion fails.
            Directory.Delete(sCarpeta, True)
        End Try
    End Sub

    ''' <summary>
    ''' The template is copied, the copy is made longer, and then it is copied again. The result
    ''' must equal the first copy byte for byte, so a write that does not truncate the file would
    ''' leave the extra text at the end and fail.
    ''' </summary>
    <Test()> Public Sub Plantilla_copiada_sobre_un_fichero_mas_largo_queda_entera_y_sin_restos()
        Dim sCarpeta As String = Path.Combine(Path.GetTempPath(), "RecursosTests" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sCarpeta)
        Try
            Utilidades.CargarPantillaMedCare(sCarpeta, "PlantillaInformeMedCare_5.pdf")
            Dim sPlantilla As String = Path.Combine(sCarpeta, "PlantillaInformeMedCare_5.pdf")
            Dim aPdf As Byte() = File.ReadAllBytes(sPlantilla)
            ' This makes the file longer than the template by the appended text, which is the
            ' leftover a non-truncating overwrite would keep.
            File.AppendAllText(sPlantilla, "resto de un fichero anterior")
            Utilidades.CargarPantillaMedCare(sCarpeta, "PlantillaInformeMedCare_5.pdf")
            ' For two byte arrays, NUnit's AreEqual compares their lengths and every element, so
            ' leftover bytes at the end are caught.
            Assert.AreEqual(aPdf, File.ReadAllBytes(sPlantilla))
        Finally
            Directory.Delete(sCarpeta, True)
        End Try
    End Sub

End Class
