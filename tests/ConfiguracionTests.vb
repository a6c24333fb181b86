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

    Private Const SOAP As String = "http://schemas.xmlsoap.org/soap/envelope/"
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
            ' Under Mono the first ASMX proxy swaps the configuration for one without the domain's
            ' appSettings: they are put back, as ServiciosTests does.
            Dim oAjustes As New Specialized.NameValueCollection(System.Configuration.ConfigurationManager.AppSettings)
            Dim oProxy As New WSAlrozaFFSR.ServiceAlrozaFFS
            For Each sClave As String In oAjustes.AllKeys
                If System.Configuration.ConfigurationManager.AppSettings(sClave) Is Nothing Then System.Configuration.ConfigurationManager.AppSettings(sClave) = oAjustes(sClave)
            Next
            Dim oConsulta As New clsConsultaTablasFFS With {.sCadena = sCadena}
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, oConsultaTablaFFS:=oConsulta)
            oServicios.Ejecutar()
            Return {CStr(oServicios.CODIGO_RETORNO), oConsulta.sCadena}
        End Function
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim oLibre As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oLibre.Start()
        Dim iPuerto As Integer = CType(oLibre.LocalEndpoint, IPEndPoint).Port
        oLibre.Stop()
        oServidor = New HttpListener
        oServidor.Prefixes.Add("http://127.0.0.1:" & iPuerto & "/")
        oServidor.Start()
        oServidor.BeginGetContext(AddressOf Atender, Nothing)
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
        oDominio = AppDomain.CreateDomain("FFS", Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = sConfig})
        Return CType(oDominio.CreateInstanceAndUnwrap(GetType(LlamadasFFS).Assembly.FullName, GetType(LlamadasFFS).FullName), LlamadasFFS)
    End Function

    ''' <summary>
    ''' Answers ActualizaOMAPersonalizada (keeps sOMA for the user) and ConsultaConfig (returns it).
    ''' </summary>
    Private Sub Atender(ByVal oResultado As IAsyncResult)
        Dim oContexto As HttpListenerContext
        Try
            oContexto = oServidor.EndGetContext(oResultado)
            oServidor.BeginGetContext(AddressOf Atender, Nothing)
        Catch ex As Exception
            Return
        End Try
        Dim oCuerpo As XElement = XDocument.Load(oContexto.Request.InputStream).Root.Element(XName.Get("Body", SOAP)).Elements().First()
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
        Dim aBytes As Byte() = Text.Encoding.UTF8.GetBytes(New XElement(XName.Get("Envelope", SOAP), New XElement(XName.Get("Body", SOAP), oRespuesta)).ToString())
        oContexto.Response.ContentType = "text/xml; charset=utf-8"
        oContexto.Response.OutputStream.Write(aBytes, 0, aBytes.Length)
        oContexto.Response.Close()
    End Sub

    <Test()> Public Sub Las_etiquetas_OMA_del_taller_se_guardan_y_se_recuperan()
        Dim oLlamadas As LlamadasFFS = Llamadas()
        Dim sOMA As String = "LMATTYPE=1;1" & vbLf & "BCERIN=0.5;0.5" & vbLf
        Assert.AreEqual("0", oLlamadas.Ejecutar(eServicios.eGuardaDatosOMAPersonalizada, "ffs1", sOMA)(0))
        Assert.AreEqual({"0", sOMA}, oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "ffs1", ""))
        ' Another client's configuration stays apart: the server answers its own error code.
        Assert.AreEqual("-1", oLlamadas.Ejecutar(eServicios.eDescargaConfiguracion, "ffs2", "")(0))
    End Sub

End Class
