Imports NUnit.Framework
Imports System.IO
Imports System.Net
Imports System.Xml.Linq
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar

''' <summary>
''' The service layer as the screens reach it: a wait-window code runs its Servicios function,
''' which calls its proxy over HTTP (here the password change through the WCF client; the sign-in
''' through the ASMX proxy is driven against the stand-in lab server in LabServerTests). A listener on a free loopback port stands for the lab's server and answers
''' from the password it receives. Each call runs in an application domain whose configuration
''' points the proxies at that port.
''' </summary>
<TestFixture()> Public Class ServiciosTests

    Private Const CLAVE_BUENA As String = "clave-buena"
    Private Shared ReadOnly TEMPURI As XNamespace = "http://tempuri.org/"

    Private oServidor As HttpListener
    Private oDominio As AppDomain
    Private sConfig As String

    ''' <summary>
    ''' Runs a wait-window code in the configured domain, with the session's client and password
    ''' set as Login sets them.
    ''' </summary>
    Public Class LlamadasServicio
        Inherits MarshalByRefObject

        Public Function Ejecutar(ByVal iCodigo As Integer, ByVal sCliente As String, ByVal sClave As String, ByVal sNuevaClave As String) As Integer
            With Model.ModelLocator.GetInstance()
                .Cliente = New ClassLibraryAlroza.EntidadesAlroza.clsCliente
                .Cliente.CLIENTE = sCliente
                .Cliente.PASSWORD = sClave
            End With
            Dim oServicios As New ServiciosVentanaEspera(iCodigo, CodigoClienteSAP:=sCliente, ClaveActual:=sClave, NuevaClave:=sNuevaClave)
            oServicios.Ejecutar()
            Return oServicios.CODIGO_RETORNO
        End Function

        ''' <summary>Pruebas.ConservarAppSettings in this domain.</summary>
        Public Sub ConservarAppSettings()
            Pruebas.ConservarAppSettings()
        End Sub

        ''' <summary>
        ''' Mono finds the contract of a configured endpoint by reading every type of every loaded
        ''' assembly, and the application's WPF types do not load here: the application's contracts
        ''' are handed to its cache instead. .NET has no such cache and needs nothing.
        ''' </summary>
        Public Sub PrepararContratosWcf()
            Const PRIVADO As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static
            Dim tConfig As Type = GetType(ServiceModel.ChannelFactory).Assembly.GetType("System.ServiceModel.Configuration.ConfigUtil")
            If tConfig Is Nothing OrElse tConfig.GetField("cached_named_config_types", PRIVADO) Is Nothing Then Return
            Dim tNombrado As Type = tConfig.Assembly.GetType("System.ServiceModel.Configuration.NamedConfigType")
            Dim oAplicacion As Reflection.Assembly = GetType(ServiciosVentanaEspera).Assembly
            Dim aTipos As Type()
            Try
                aTipos = oAplicacion.GetTypes()
            Catch ex As Reflection.ReflectionTypeLoadException
                aTipos = ex.Types
            End Try
            CType(tConfig.GetField("cached_assemblies", PRIVADO).GetValue(Nothing), IList).Add(oAplicacion)
            For Each tTipo As Type In aTipos.Where(Function(t) t IsNot Nothing AndAlso t.IsInterface)
                Dim oContrato = CType(Attribute.GetCustomAttribute(tTipo, GetType(ServiceModel.ServiceContractAttribute)), ServiceModel.ServiceContractAttribute)
                If oContrato Is Nothing OrElse String.IsNullOrEmpty(oContrato.ConfigurationName) Then Continue For
                Dim oNombrado As Object = Activator.CreateInstance(tNombrado, True)
                tNombrado.GetProperty("Category").SetValue(oNombrado, [Enum].ToObject(tNombrado.GetProperty("Category").PropertyType, 1))
                tNombrado.GetProperty("Name").SetValue(oNombrado, oContrato.ConfigurationName)
                tNombrado.GetProperty("Type").SetValue(oNombrado, tTipo)
                CType(tConfig.GetField("cached_named_config_types", PRIVADO).GetValue(Nothing), IList).Add(oNombrado)
            Next
        End Sub
    End Class

    <OneTimeSetUp()> Public Sub Arrancar()
        Dim iPuerto As Integer
        oServidor = EscucharSoap(AddressOf Responder, iPuerto)

        Dim sUrl As String = "http://127.0.0.1:" & iPuerto & "/"
        sConfig = Path.Combine(Path.GetTempPath(), "ServiciosTests" & iPuerto & ".config")
        File.WriteAllText(sConfig,
            "<configuration><appSettings>" &
            "<add key=""UrlWsAlrozaSOAP"" value=""" & sUrl & "WSAlrozaSOAP.asmx"" />" &
            "<add key=""ServicioTimeout"" value=""1"" /><add key=""CarpetaDatos"" value=""User"" />" &
            "</appSettings><system.serviceModel><client>" &
            "<endpoint address=""" & sUrl & "ServRefCambiarPassword"" binding=""basicHttpBinding"" contract=""ServRefCambiarPassword.IwcfCambiarPassword"" />" &
            "</client></system.serviceModel></configuration>")
    End Sub

    <OneTimeTearDown()> Public Sub Parar()
        oServidor.Close()
        File.Delete(sConfig)
    End Sub

    ''' <summary>
    ''' Each test gets a domain of its own, so that its session and configuration start afresh.
    ''' </summary>
    Private Function Llamadas() As LlamadasServicio
        Return EnDominio(Of LlamadasServicio)("Servicios", sConfig, oDominio)
    End Function

    <TearDown()> Public Sub Descargar()
        AppDomain.Unload(oDominio)
    End Sub

    ''' <summary>
    ''' Answers IwcfCambiarPassword.Execute: 0 for the right password, the SAP code 503 (wrong
    ''' password) otherwise.
    ''' </summary>
    Private Function Responder(ByVal oCuerpo As XElement) As XElement
        Dim bBuena As Boolean = oCuerpo.Element(TEMPURI + "sPasswordSAP").Value = CLAVE_BUENA
        Return New XElement(TEMPURI + "ExecuteResponse", New XElement(TEMPURI + "ExecuteResult", If(bBuena, 0, -1)),
                            New XElement(TEMPURI + "CodigoRetorno", If(bBuena, 0, 503)), New XElement(TEMPURI + "MensajeErrorSAP"))
    End Function

    <Test()> Public Sub Cambio_de_clave_por_la_ventana_de_espera_llega_al_servicio_WCF()
        Dim oLlamadas As LlamadasServicio = Llamadas()
        oLlamadas.PrepararContratosWcf()
        Assert.AreEqual(0, oLlamadas.Ejecutar(eServicios.eCambioPassword, "1234", CLAVE_BUENA, "nueva"))
    End Sub

End Class
