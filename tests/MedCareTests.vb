Imports NUnit.Framework
Imports System.IO
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar

''' <summary>
''' MedCare cases against the lab server stand-in (stubs/LabServer): an optician's case goes up
''' through the proxy call NuevoCaso makes, the case search (wait-window code 171) finds it and the
''' delete (code 172) removes it; an ophthalmologist finds it in his list (code 173), opens it, and
''' assesses, diagnoses or rejects it with the calls of ViewModelLorsaRexMainView, whose class does
''' not load under Mono (its view field is a WPF window); both sides exchange messages through
''' Utilidades. Each fixture starts its own server on free loopback ports.
''' </summary>
<TestFixture()> Public Class MedCareTests

    Private Const OPTICO As String = "10001"
    Private Const OPTICO_SAP As String = "0000010001"

    Private oServidor As Process
    Private oDominio As AppDomain
    Private sConfig As String

    Public Class LlamadasCasos
        Inherits MarshalByRefObject

        ''' <summary>The case the screens work on once opened (ViewModelLorsaRexMainView.miCaso).</summary>
        Private miCaso As ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare

        Private Function WS() As ValriRia.Service1
            Return New ValriRia.Service1 With {.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")}
        End Function

        Private Function ClienteSAP() As String
            Return Model.ModelLocator.GetInstance().Cliente.CLIENTESAP
        End Function

        ''' <summary>The session as Login leaves it, and the configuration kept past the first ASMX proxy under Mono.</summary>
        Public Sub Iniciar()
            With Model.ModelLocator.GetInstance()
                .Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente
                .Cliente.CLIENTE = OPTICO
            End With
            Pruebas.ConservarAppSettings()
        End Sub

        ''' <summary>What NuevoCaso's Aceptar sends: the case translated to the web service's record, the gzip with its scheme and the logo.</summary>
        Public Function CrearCaso(ByVal sPaciente As String, Optional ByVal aFotos As Byte() = Nothing, Optional ByVal sEsquema As String = "", Optional ByVal aLogo As Byte() = Nothing) As String
            Dim oMiCaso As New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
            oMiCaso.sCODIGO_PACIENTE = sPaciente
            oMiCaso.sEdad = "60"
            Dim oCaso As New ValriRia.cls_ZES_FO_EXPED, oCasoNuevo As New ValriRia.cls_ZES_FO_EXPED
            Modulos.Utilidades.TraduceCasoAZES_FO_EXPED(oMiCaso, oCaso)
            Dim sRet As String = WS().CrearNuevoCasoLorsaRex(OPTICO, oCaso, "122", "ES", oCasoNuevo, If(aFotos, New Byte() {31, 139}), sEsquema, If(aLogo, New Byte() {0}))
            Return sRet & "|" & oCasoNuevo.NUM_EXP
        End Function

        ''' <summary>
        ''' The case numbers the search of one wait-window code finds, after its return code; filters
        ''' as ViewModelCasos.BuscarPedidos sets them (the number padded to 10 digits, the dates).
        ''' </summary>
        Public Function BuscarCasos(ByVal iCodigo As Integer, Optional ByVal sNumero As String = "", Optional ByVal dDesde As Date = Nothing) As String()
            Dim oServicios As ServiciosVentanaEspera = Buscar(iCodigo, sNumero, dDesde)
            Dim oLista As ValriRia.clsListaCasos = oServicios.OBJETO_GENERICO1
            Return {CStr(oServicios.CODIGO_RETORNO)}.Concat(If(oLista.listaCasos, {}).Select(Function(c) c.NUM_EXP)).ToArray()
        End Function

        Private Function Buscar(ByVal iCodigo As Integer, ByVal sNumero As String, Optional ByVal dDesde As Date = Nothing) As ServiciosVentanaEspera
            Dim oFiltro As New ValriRia.clsListaCasos With {.sNumExp = If(sNumero = "", "", sNumero.PadLeft(10, "0"c)), .dFEC_DES = dDesde, .dFEC_HAS = dDesde}
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, CodigoClienteSAP:=OPTICO_SAP, oObjetoGenerico1:=oFiltro)
            oServicios.Ejecutar()
            Return oServicios
        End Function

        ''' <summary>
        ''' A double-click on the case in the start list (code iCodigo narrowed to its number), handed
        ''' to CargaCaso as CasosInicioView does: the case the screens then work on. Its state.
        ''' </summary>
        Public Function AbrirCaso(ByVal iCodigo As Integer, ByVal sNumExp As String) As String
            miCaso = New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
            Modulos.Utilidades.TraduceCasoDesdeZES_FO_EXPED(miCaso, CType(Buscar(iCodigo, sNumExp).OBJETO_GENERICO1, ValriRia.clsListaCasos).listaCasos.Single())
            Return miCaso.sEstadoExpediente
        End Function

        ''' <summary>The opened case as the calls send it.</summary>
        Private Function Expediente() As ValriRia.cls_ZES_FO_EXPED
            Dim oCaso As New ValriRia.cls_ZES_FO_EXPED
            Modulos.Utilidades.TraduceCasoAZES_FO_EXPED(miCaso, oCaso)
            Return oCaso
        End Function

        ''' <summary>
        ''' RecuperaImagenesDelWS's calls for the opened case: the photos' archive and the optician's
        ''' logo (in base64), then the lines of the scheme DescomprimeixFitxers unpacks the archive by,
        ''' or Nothing where it shows "No se han recuperado imágenes de este caso".
        ''' </summary>
        Public Function RecuperarImagenes() As String()
            Dim aFotos(0) As Byte, aLogo(0) As Byte, sEsquema As String = ""
            Dim oCaso As ValriRia.cls_ZES_FO_EXPED = Expediente()
            WS().RecuperaCaso(Model.ModelLocator.GetInstance().Cliente.CLIENTE, oCaso, "122", "ES", aFotos, sEsquema)
            WS().RecuperaLogoOptico(Model.ModelLocator.GetInstance().Cliente.CLIENTE, oCaso, "122", "ES", aLogo)
            If aFotos.Length < 2 Then Return Nothing
            Return {Convert.ToBase64String(aFotos), Convert.ToBase64String(aLogo)}.Concat(sEsquema.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None)).ToArray()
        End Function

        ''' <summary>ImprimirPedido("D")'s upload of the signed report: its result, "OK" when it went up.</summary>
        Public Function Diagnosticar(ByVal aInforme As Byte()) As String
            Dim oCaso As New ValriRia.clsCasoBririNor
            Modulos.Utilidades.TraduceCaso(miCaso, oCaso)
            Return WS().SubeDiagnosticoDesdeOftalm(ClienteSAP(), Expediente(), oCaso, aInforme, "122", "ES", New ValriRia.clsRespuesta)
        End Function

        ''' <summary>
        ''' "Descargar diagnóstico" (RecuperaDiagnosticoParaOptico): the file written and its content in
        ''' base64, or Nothing where it shows "Error recuperando diagnóstico".
        ''' </summary>
        Public Function DescargarDiagnostico() As String()
            Dim aFicheros(0) As ValriRia.clsFicheroFactura
            If WS().ObtieneDiagnosticoLorsaRex(ClienteSAP(), "122", "ES", miCaso.sCODIGO_EXPEDIENTE, aFicheros) <> "" Then Return Nothing
            Return {aFicheros(0).Mensaje, Convert.ToBase64String(aFicheros(0).contenido)}
        End Function

        ''' <summary>
        ''' ImprimirPedido("V") once the first alteration and result of the right eye and a photo are
        ''' chosen: the case serialized, under its number. The message it shows, "" for "Valoración guardada".
        ''' </summary>
        Public Function Valorar(ByVal sAlteracion As String, ByVal sResultado As String, ByVal sImagen As String) As String
            miCaso.sAlteracion1OD = sAlteracion : miCaso.sResultado1OD = sResultado : miCaso.sImagen1 = sImagen
            Dim oCaso As New ValriRia.clsCasoBririNor, oResp As New ValriRia.clsRespuesta
            Modulos.Utilidades.TraduceCaso(miCaso, oCaso)
            Dim oFichero As New ValriRia.clsFicheroFactura With {.contenido = Text.Encoding.Unicode.GetBytes(Modulos.Utilidades.SerializaObjeto(miCaso)), .Mensaje = oCaso.sCODIGO_EXPEDIENTE.Trim}
            WS().SubeValoracion(ClienteSAP(), oFichero, "122", "ES", oResp)
            Return "" & oResp.Mensaje
        End Function

        ''' <summary>
        ''' Caso_OFT's "Recuperar valoración": the message of the read, then the alteration, result and
        ''' photo it shows again, or Nothing where it shows that the case has none.
        ''' </summary>
        Public Function RecuperarValoracion() As String()
            Dim aDatos(0) As ValriRia.clsFicheroFactura
            WS().RecuperaValoracion(ClienteSAP(), miCaso.sCODIGO_EXPEDIENTE, "122", "es-ES", aDatos)
            If aDatos Is Nothing OrElse aDatos.Count < 1 OrElse aDatos(0).contenido.Length <= 1 Then Return Nothing
            Dim oValoracion As New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare, sMsg As String = ""
            Modulos.Utilidades.DesSerializaObjeto(aDatos(0).contenido, oValoracion, sMsg)
            Return {sMsg, oValoracion.sAlteracion1OD, oValoracion.sResultado1OD, oValoracion.sImagen1}
        End Function

        ''' <summary>ImprimirPedido("R"): the opened case rejected.</summary>
        Public Sub Rechazar()
            WS().RechazarDiagnostico(ClienteSAP(), Expediente(), "122", "ES", New ValriRia.clsRespuesta)
        End Sub

        ''' <summary>
        ''' A message on the opened case as NuevoCaso's "Guardar mensaje" (to "F") or MensajesView (to
        ''' "O") sends it: the case's messages shown after it, or Nothing when it did not go.
        ''' </summary>
        Public Function EnviarMensaje(ByVal sPara As String, ByVal sTexto As String) As String
            Dim sTodos As String = ""
            If Not Modulos.Utilidades.EnviaMensajeLorsaRex(miCaso.sCODIGO_EXPEDIENTE, miCaso.sRutaFicheroCaso, sPara, sTexto, sTodos) Then Return Nothing
            Return sTodos
        End Function

        ''' <summary>The messages NuevoCaso shows on loading (RecuperaMensajesLorsaRex), one a line.</summary>
        Public Function LeerMensajes() As String()
            Dim sTodos As String = "", sError As String = ""
            Modulos.Utilidades.RecuperaMensajesLorsaRex(miCaso.sCODIGO_EXPEDIENTE, miCaso.sRutaFicheroCaso, sTodos, sError)
            Return sTodos.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        End Function

        Public Function BorrarCaso(ByVal sNumExp As String) As Integer
            Dim oServicios As New ServiciosVentanaEspera(eServicios.eCasosBorrar, CodigoClienteSAP:=OPTICO_SAP, oObjetoGenerico1:=New ValriRia.cls_ZES_FO_EXPED With {.NUM_EXP = sNumExp})
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>What the ophthalmologist's CargaCaso ("M", "F") and the optician's FinalizarCaso ("M", "O") send: the case number alone.</summary>
        Public Function TomarYDescargarCaso(ByVal sNumExp As String) As Integer
            Dim oCaso As New ValriRia.cls_ZES_FO_EXPED With {.NUM_EXP = sNumExp}
            WS().ModificaCasoLorsaRex(OPTICO, oCaso, "M", "F", "122", "ES")
            Return Servicios.ServicioPedidos.FinalizarCaso(OPTICO_SAP, oCaso)
        End Function

        ''' <summary>
        ''' ImprimirPedido's template download into a folder (the ophthalmologist's), then the font
        ''' as RellenaInformePDF opens it from there: its PostScript name.
        ''' </summary>
        Public Function FuenteDelInforme(ByVal sCarpeta As String) As String
            Dim plantillapdf() As ValriRia.clsFicheroFactura = Nothing
            WS().ObtienePlantillaLorsaRex("0000030001", "122", "ES", plantillapdf)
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

    <Test()> Public Sub Caso_abierto_por_el_oftalmologo_trae_fotos_esquema_y_logo_del_optico()
        Dim oOptico As LlamadasCasos = Llamadas()
        Dim aFotos As Byte() = {31, 139, 8, 0, 7, 7}, aLogo As Byte() = {255, 216, 255, 224}
        Dim sNumero As String = oOptico.CrearCaso("PAC-4", aFotos, "2" & vbCrLf & "S1\IMG1.JPG", aLogo).Split("|"c)(1)
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30002", "macula")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sNumero)
        Assert.AreEqual({Convert.ToBase64String(aFotos), Convert.ToBase64String(aLogo), "2", "S1\IMG1.JPG"}, oOftalmologo.RecuperarImagenes())
        ' Once the optician deletes it there are no photos to show.
        oOptico.BorrarCaso(sNumero)
        Assert.IsNull(oOftalmologo.RecuperarImagenes())
    End Sub

    ''' <summary>Code 173 lists the cases nobody has diagnosed yet and those the signed-in ophthalmologist diagnosed.</summary>
    <Test()> Public Sub Lista_del_oftalmologo_da_los_pendientes_y_los_que_diagnostico()
        Dim oOptico As LlamadasCasos = Llamadas()
        Dim sPendiente As String = oOptico.CrearCaso("PAC-5").Split("|"c)(1), sDiagnosticado As String = oOptico.CrearCaso("PAC-6").Split("|"c)(1)
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30001", "retina")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sDiagnosticado)
        Assert.AreEqual("OK", oOftalmologo.Diagnosticar({37, 80, 68, 70}))
        Assert.That(oOftalmologo.BuscarCasos(eServicios.eCasosBusquedaOFT), Has.Member(sPendiente).And.Member(sDiagnosticado))
        oOftalmologo.EntrarOftalmologo("30002", "macula")
        Dim aOtro As String() = oOftalmologo.BuscarCasos(eServicios.eCasosBusquedaOFT)
        Assert.AreEqual(CStr(eErrores.enumOK), aOtro(0))
        Assert.That(aOtro, Has.Member(sPendiente).And.No.Member(sDiagnosticado))
    End Sub

    <Test()> Public Sub Diagnostico_firmado_se_descarga_en_pdf_y_el_caso_queda_diagnosticado()
        Dim oOptico As LlamadasCasos = Llamadas()
        Dim sNumero As String = oOptico.CrearCaso("PAC-7").Split("|"c)(1)
        oOptico.AbrirCaso(eServicios.eCasosBusqueda, sNumero)
        ' Before the diagnosis there is nothing to download.
        Assert.IsNull(oOptico.DescargarDiagnostico())
        Dim aInforme As Byte() = Text.Encoding.ASCII.GetBytes("%PDF-1.4 informe de PAC-7")
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30001", "retina")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sNumero)
        oOftalmologo.Diagnosticar(aInforme)
        oOptico.Iniciar()
        Dim aDescargado As String() = oOptico.DescargarDiagnostico()
        StringAssert.EndsWith(".pdf", aDescargado(0))
        Assert.AreEqual(Convert.ToBase64String(aInforme), aDescargado(1))
        Assert.AreEqual("2", oOptico.AbrirCaso(eServicios.eCasosBusqueda, sNumero))
    End Sub

    <Test()> Public Sub Valoracion_guardada_se_recupera_con_su_alteracion_resultado_e_imagen()
        Dim sNumero As String = Llamadas().CrearCaso("PAC-8").Split("|"c)(1)
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30002", "macula")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sNumero)
        ' Nothing saved yet.
        Assert.IsNull(oOftalmologo.RecuperarValoracion())
        Assert.AreEqual("", oOftalmologo.Valorar("S", "Drusas", "S1\IMG1.JPG"))
        Assert.AreEqual({"", "S", "Drusas", "S1\IMG1.JPG"}, oOftalmologo.RecuperarValoracion())
    End Sub

    <Test()> Public Sub Caso_rechazado_lo_ve_el_optico_rechazado()
        Dim oOptico As LlamadasCasos = Llamadas()
        Dim sNumero As String = oOptico.CrearCaso("PAC-9").Split("|"c)(1)
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30002", "macula")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sNumero)
        oOftalmologo.Rechazar()
        oOptico.Iniciar()
        Assert.AreEqual("3", oOptico.AbrirCaso(eServicios.eCasosBusqueda, sNumero))
    End Sub

    <Test()> Public Sub Mensajes_del_optico_y_del_oftalmologo_se_leen_en_su_orden()
        Dim oOptico As LlamadasCasos = Llamadas()
        Dim sNumero As String = oOptico.CrearCaso("PAC-10").Split("|"c)(1)
        oOptico.AbrirCaso(eServicios.eCasosBusqueda, sNumero)
        Dim oOftalmologo As LlamadasCasos = Llamadas()
        oOftalmologo.EntrarOftalmologo("30001", "retina")
        oOftalmologo.AbrirCaso(eServicios.eCasosBusquedaOFT, sNumero)
        Dim sPregunta As String = "¿Antecedentes de glaucoma?", sRespuesta As String = "Ninguno conocido"
        StringAssert.Contains(sPregunta, oOptico.EnviarMensaje("F", sPregunta))
        StringAssert.Contains(sRespuesta, oOftalmologo.EnviarMensaje("O", sRespuesta))
        Dim aMensajes As String() = oOptico.LeerMensajes()
        Assert.AreEqual(2, aMensajes.Length)
        StringAssert.EndsWith(sPregunta, aMensajes(0))
        StringAssert.EndsWith(sRespuesta, aMensajes(1))
        ' A message on a case the optician has deleted does not go.
        oOptico.BorrarCaso(sNumero)
        Assert.IsNull(oOptico.EnviarMensaje("F", sPregunta))
    End Sub

    <Test()> Public Sub Caso_BRIDAVIA_traducido_llena_el_caso_MedCare()
        Dim oCasoBridavia As New ValriRia.clsCasoBririNor With {.sCODIGO_EXPEDIENTE = "0000000042", .sEsferaOD = "-1.25"}
        Dim oMiCaso As New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare
        Modulos.Utilidades.TraduceCasoBRIDAVIAaMedCare(oCasoBridavia, oMiCaso)
        Assert.AreEqual({"0000000042", "-1.25"}, {oMiCaso.sCODIGO_EXPEDIENTE, oMiCaso.sEsferaOD})
        ' The Bridavia case it is read from stays as it was.
        Assert.AreEqual("0000000042", oCasoBridavia.sCODIGO_EXPEDIENTE)
    End Sub

End Class
