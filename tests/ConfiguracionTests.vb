Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

''' <summary>
''' The FFS workshop configuration as configuracion_taller reaches it: the wait-window codes 131
''' (save the client's OMA tags) and 110 (load them) run the FreeForm ASMX proxy. A listener on a
''' free loopback port stands for the lab's server: it keeps the OMA text each client sends and
''' hands it back. The calls run in an application domain whose configuration points the proxy at it.
''' </summary>
<TestFixture()> Public Class ConfiguracionTests

    Private Shared ReadOnly WSFF As XNamespace = "http://services.example/WSFF/"

    Private oServidor As HttpListener
    Private oDominio As AppDomain
    Private sConfig As String
    Private ReadOnly oOMAs As New Dictionary(Of String, String)

    ''' <summary>
    ''' Runs a wait-window code with a query object, as the FFS panels pass it, and returns the
    ''' return code and the text the query object holds afterwards.
    ''' </summary>
    Public Class LlamadasFFS
        Inherits MarshalByRefObject

        Public Function Ejecutar(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal sCadena As String) As String()
            Model.ModelLocator.GetInstance().Cliente = New clsCliente With {.CLIENTE = sCliente}
            Pruebas.ConservarAppSettings()
            Dim oConsulta As New clsConsultaTablasFFS With {.sCadena = sCadena}
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, oConsultaTablaFFS:=oConsulta)
            oServicios.Ejecutar()
            Return {CStr(oServicios.CODIGO_RETORNO), oConsulta.sCadena}
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iPuerto As Integer
        oServidor = EscucharSoap(AddressOf Responder, iPuerto)
        sConfig = Path.Combine(Path.GetTempPath(), "ConfiguracionTests" & iPuerto & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""URLWebServiceFreeFormSolutions"" value=""http://127.0.0.1:" & iPuerto & "/ServiceAlrozaFFS.asmx"" />" &
            "<add key=""CarpetaDatos"" value=""User"" />" &
            "</appSettings></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Close()
        File.Delete(sConfig)
    End Sub

    <TearDown()> Public Sub Descargar()
        AppDomain.Unload(oDominio)
    End Sub

    Private Function Llamadas() As LlamadasFFS
        Return EnDominio(Of LlamadasFFS)("FFS", sConfig, oDominio)
    End Function

    ''' <summary>
    ''' Answers ActualizaOMAPersonalizada (keeps sOMA for the user) and ConsultaConfig (returns it).
    ''' </summary>
    Private Function Responder(ByVal oCuerpo As XElement) As XElement
        Dim sUsuario As String = oCuerpo.Element(WSFF + "userAlroza").Value
        Dim oRespuesta As New XElement(WSFF + (oCuerpo.Name.LocalName & "Response"))
        SyncLock oOMAs
            If oCuerpo.Name.LocalName = "ActualizaOMAPersonalizada" Then
                oOMAs(sUsuario) = oCuerpo.Element(WSFF + "sOMA").Value
                oRespuesta.Add(New XElement(WSFF + "CODIGO_RETORNO", 0), New XElement(WSFF + "MENSAJE_ERROR", ""))
            Else
                Dim sOMA As String = Nothing
                Dim bConocido As Boolean = oOMAs.TryGetValue(sUsuario, sOMA)
                oRespuesta.Add(New XElement(WSFF + "ConsultaConfigResult", sOMA), New XElement(WSFF + "CODIGO_RETORNO", If(bConocido, 0, -1)),
                               New XElement(WSFF + "MENSAJE_ERROR", ""), New XElement(WSFF + "resultSerialized", sOMA))
            End If
        End SyncLock
        Return oRespuesta
    End Function

    <Test()> Public Sub Las_etiquetas_OMA_del_taller_se_guardan_y_se_recuperan()
        Dim oLlamadas As LlamadasFFS = Llamadas()
        Dim sOMA As String = "LMATTYPE=1;1" & vbLf & "BCERIN=0.5;0.5" & vbLf
        Assert.AreEqual("0", oLlamadas.Ejecutar(eServicios.eGuardaDatosOMAPersonalizada, "ffs1", sOMA)(0))
        Assert.AreEqual({"0", sOMA}, oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "ffs1", ""))
        ' Another client's configuration stays apart: the server answers its own error code.
        Assert.AreEqual("-1", oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "ffs2", "")(0))
    End Sub

End Class
