Imports NUnit.Framework
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar

''' <summary>
''' MedCare cases against the lab server stand-in (stubs/LabServer): an optician's case goes up
''' through the proxy call NuevoCaso makes, the case search (wait-window code 171) finds it and the
''' delete (code 172) removes it. Each fixture starts its own server on free loopback ports.
''' </summary>
<TestFixture()> Public Class MedCareTests

    Private Const OPTICO As String = "10001"
    Private Const OPTICO_SAP As String = "0000010001"

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String

    Public Class LlamadasCasos
        Inherits MarshalByRefObject

        ''' <summary>The session as Login leaves it, and the configuration kept past the first ASMX proxy under Mono.</summary>
        Public Sub Iniciar()
            With Model.ModelLocator.GetInstance()
                .Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente
                .Cliente.CLIENTE = OPTICO
            End With
            Pruebas.ConservarAppSettings()
        End Sub

        ''' <summary>What NuevoCaso's Aceptar sends: the case translated to the web service's record, the gzip and the logo.</summary>
        Public Function CrearCaso(ByVal sPaciente As String) As String
            Dim oMiCaso As New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
            oMiCaso.sCODIGO_PACIENTE = sPaciente
            oMiCaso.sEdad = "60"
            Dim oCaso As New ValriRia.cls_ZES_FO_EXPED, oCasoNuevo As New ValriRia.cls_ZES_FO_EXPED
            Modulos.Utilidades.TraduceCasoAZES_FO_EXPED(oMiCaso, oCaso)
            Dim oWS As New ValriRia.Service1 With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}
            Dim sRet As String = oWS.CrearNuevoCasoLorsaRex(OPTICO, oCaso, "122", "ES", oCasoNuevo, New Byte() {31, 139}, "", New Byte() {0})
            Return sRet & "|" & oCasoNuevo.NUM_EXP
        End Function

        ''' <summary>
        ''' The case numbers the search of one wait-window code finds, after its return code; filters
        ''' as ViewModelCasos.BuscarPedidos sets them (the number padded to 10 digits, the dates).
        ''' </summary>
        Public Function BuscarCasos(ByVal iCodigo As Integer, Optional ByVal sNumero As String = "", Optional ByVal dDesde As Date = Nothing) As String()
            Dim oFiltro As New ValriRia.clsListaCasos With {.sNumExp = If(sNumero = "", "", sNumero.PadLeft(10, "0"c)), .dFEC_DES = dDesde, .dFEC_HAS = dDesde}
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, CodigoClienteSAP:=OPTICO_SAP, oObjetoGenerico1:=oFiltro)
            oServicios.Ejecutar()
            Dim oLista As ValriRia.clsListaCasos = oServicios.OBJETO_GENERICO1
            Return {CStr(oServicios.CODIGO_RETORNO)}.Concat(If(oLista.listaCasos, {}).Select(Function(c) c.NUM_EXP)).ToArray()
        End Function

        Public Function BorrarCaso(ByVal sNumExp As String) As Integer
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eCasosBorrar, CodigoClienteSAP:=OPTICO_SAP, oObjetoGenerico1:=New ValriRia.cls_ZES_FO_EXPED With {.NUM_EXP = sNumExp})
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>What the ophthalmologist's CargaCaso ("M", "F") and the optician's FinalizarCaso ("M", "O") send: the case number alone.</summary>
        Public Function TomarYDescargarCaso(ByVal sNumExp As String) As Integer
            Dim oCaso As New ValriRia.cls_ZES_FO_EXPED With {.NUM_EXP = sNumExp}
            Dim oWS As New ValriRia.Service1 With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}
            oWS.ModificaCasoLorsaRex(OPTICO, oCaso, "M", "F", "122", "ES")
            Return Servicios.ServicioPedidos.FinalizarCaso(OPTICO_SAP, oCaso)
        End Function

        ''' <summary>
        ''' ImprimirPedido's template download into a folder (the ophthalmologist's), then the font
        ''' as RellenaInformePDF opens it from there: its PostScript name.
        ''' </summary>
        Public Function FuenteDelInforme(ByVal sCarpeta As String) As String
            Dim oWS As New ValriRia.Service1 With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}
            Dim plantillapdf() As ValriRia.clsFicheroFactura = Nothing
            oWS.ObtienePlantillaLorsaRex("0000030001", "122", "ES", plantillapdf)
            For Each oFichero In plantillapdf
                File.WriteAllBytes(sCarpeta & "\" & oFichero.Mensaje, oFichero.contenido)
            Next
            Return iTextSharp.text.pdf.BaseFont.CreateFont(sCarpeta & "\DIN-Regular.otf", iTextSharp.text.pdf.BaseFont.CP1252, iTextSharp.text.pdf.BaseFont.EMBEDDED, True).PostscriptFontName
        End Function

        ''' <summary>The ophthalmologist's sign-in (code 180) as Login runs it: the code and the VALTELOR mark it leaves in the session.</summary>
        Public Function EntrarOftalmologo(ByVal sCliente As String, ByVal sClave As String) As String
            With Model.ModelLocator.GetInstance().Cliente
                .CLIENTE = sCliente
                .PASSWORD = sClave
            End With
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eLoginOFT)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO & "|" & Model.ModelLocator.GetInstance().Cliente.EsVALTELOR
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iPuerto As Integer = PuertoLibre()
        oServidor = ArrancarLabServer(iPuerto, PuertoLibre(), PuertoLibre())

        sConfig = Path.Combine(Path.GetTempPath(), "MedCareTests" & iPuerto & ".config")
        File.WriteAllText(sConfig, "<configuration><appSettings><add key=""URLWebServiceBRIDAVIA"" value=""http://127.0.0.1:" & iPuerto & "/ValriRia.asmx"" />" &
                                   "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" /></appSettings></configuration>")
        oDominio = AppDomain.CreateDomain("MedCare", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = sConfig})
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        AppDomain.Unload(oDominio)
        oServidor.Kill()
        File.Delete(sConfig)
    End Sub

    Private Function Llamadas() As LlamadasCasos
        Dim oLlamadas = CType(oDominio.CreateInstanceAndUnwrap(GetType(LlamadasCasos).Assembly.FullName, GetType(LlamadasCasos).FullName), LlamadasCasos)
        oLlamadas.Iniciar()
        Return oLlamadas
    End Function

    <Test()> Public Sub Caso_creado_aparece_en_la_busqueda_y_se_borra()
        Dim oLlamadas As LlamadasCasos = Llamadas()
        Dim aCreado As String() = oLlamadas.CrearCaso("PAC-1").Split("|"c)
        Assert.AreEqual("", aCreado(0))
        Assert.Greater(Val(aCreado(1)), 0)

        Dim aEncontrados As String() = oLlamadas.BuscarCasos(eServicios.eCasosBusqueda)
        Assert.AreEqual(CStr(eErrores.enumOK), aEncontrados(0))
        Assert.That(aEncontrados.Skip(1), Has.Member(aCreado(1)))

        Assert.AreEqual(CInt(eErrores.enumOK), oLlamadas.BorrarCaso(aCreado(1)))
        Assert.That(oLlamadas.BuscarCasos(eServicios.eCasosBusqueda).Skip(1), Has.No.Member(aCreado(1)))
    End Sub

    <Test()> Public Sub Busqueda_por_numero_rellenado_encuentra_el_caso()
        Dim oLlamadas As LlamadasCasos = Llamadas()
        Dim sNumero As String = oLlamadas.CrearCaso("PAC-2").Split("|"c)(1)
        Assert.AreEqual({CStr(eErrores.enumOK), sNumero}, oLlamadas.BuscarCasos(eServicios.eCasosBusqueda, sNumero))
    End Sub

    ''' <summary>Opening the case and downloading its diagnosis keep it whole: a search bounded to its day still finds it.</summary>
    <Test()> Public Sub Caso_abierto_y_descargado_sigue_en_la_busqueda_por_fechas()
        Dim oLlamadas As LlamadasCasos = Llamadas()
        Dim sNumero As String = oLlamadas.CrearCaso("PAC-3").Split("|"c)(1)
        Assert.AreEqual(CInt(eErrores.enumOK), oLlamadas.TomarYDescargarCaso(sNumero))
        Assert.That(oLlamadas.BuscarCasos(eServicios.eCasosBusqueda, dDesde:=Today).Skip(1), Has.Member(sNumero))
    End Sub

    ''' <summary>"Valorar y firmar" fills and signs the report in DIN-Regular.otf, which nothing but the template download puts in its folder.</summary>
    <Test()> Public Sub Descarga_de_plantillas_da_la_fuente_del_informe()
        Dim sCarpeta As String = Path.Combine(Path.GetTempPath(), "MedCareFuente" & Process.GetCurrentProcess().Id)
        Directory.CreateDirectory(sCarpeta)
        Try
            Assert.AreEqual("Cantarell-Regular", Llamadas().FuenteDelInforme(sCarpeta))
        Finally
            Directory.Delete(sCarpeta, True)
        End Try
    End Sub

    ''' <summary>Caso_OFT, VerificaDiagnostico and ImprimirPedido take the VALTELOR screens, checks and report on "S" alone.</summary>
    <Test()> Public Sub Oftalmologo_VALTELOR_entra_marcado_S()
        Assert.AreEqual("0|S", Llamadas().EntrarOftalmologo("30001", "retina"))
        ' Any other ophthalmologist takes the standard ones.
        Assert.AreEqual("0|", Llamadas().EntrarOftalmologo("30002", "macula"))
    End Sub

End Class
