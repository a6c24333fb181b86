Imports System.IO
Imports System.Net

''' <summary>
''' What the service tests share: a free loopback port, the stand-in lab server as a process, an
''' application domain with a configuration of its own, and Mono's lost appSettings put back.
''' </summary>
Friend Module Pruebas

    Function PuertoLibre() As Integer
        Dim oLibre As New Sockets.TcpListener(IPAddress.Loopback, 0)
        oLibre.Start()
        Dim iPuerto As Integer = CType(oLibre.LocalEndpoint, IPEndPoint).Port
        oLibre.Stop()
        Return iPuerto
    End Function

    ''' <summary>
    ''' Starts stubs/LabServer (copied beside the tests) on the given ports with the seed beside it,
    ''' and returns once it says where it listens.
    ''' </summary>
    Function ArrancarLabServer(ByVal iAsmx As Integer, ByVal iWcf As Integer, ByVal iTcp As Integer) As Process
        Dim sBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim sServidor As String = Path.Combine(sBase, "LabServer.exe")
        Dim sArgs As String = "--asmx " & iAsmx & " --wcf " & iWcf & " --tcp " & iTcp & " --seed """ & Path.Combine(sBase, "seed.xml") & """"
        Dim bMono As Boolean = Environment.OSVersion.Platform = PlatformID.Unix
        Dim oServidor As Process = Process.Start(New ProcessStartInfo(If(bMono, "mono", sServidor), If(bMono, """" & sServidor & """ ", "") & sArgs) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        oServidor.StandardOutput.ReadLine()
        Return oServidor
    End Function

    ''' <summary>
    ''' Starts stubs/LabServer inside the calling domain, on the given ports with the seed beside
    ''' it, so that a test can reach its store; returns the store's type once the WCF port answers.
    ''' </summary>
    Function ArrancarLabServerAqui(ByVal iAsmx As Integer, ByVal iWcf As Integer, ByVal iTcp As Integer) As Type
        Dim sBase As String = AppDomain.CurrentDomain.BaseDirectory
        Dim oServidor As Reflection.Assembly = Reflection.Assembly.LoadFrom(Path.Combine(sBase, "LabServer.exe"))
        Dim aArgs As String() = {"--asmx", iAsmx.ToString, "--wcf", iWcf.ToString, "--tcp", iTcp.ToString, "--seed", Path.Combine(sBase, "seed.xml")}
        Dim oHilo As New Threading.Thread(Sub() oServidor.EntryPoint.Invoke(Nothing, New Object() {aArgs})) With {.IsBackground = True}
        oHilo.Start()
        For i As Integer = 1 To 50
            Try
                Using oSocket As New Sockets.TcpClient("127.0.0.1", iWcf)
                End Using
                Exit For
            Catch ex As Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return oServidor.GetType("LabServer.Store")
    End Function

    ''' <summary>A wait-window code run as its window runs it: the code it returns.</summary>
    Function Codigo(ByVal oServicios As Cylarel.Midetec.Aplicacion.View.ProgressBar.ServiciosVentanaEspera) As Integer
        oServicios.Ejecutar()
        Return oServicios.CODIGO_RETORNO
    End Function

    ''' <summary>The stand-in lab server's seed.xml, copied beside the tests.</summary>
    Function Semilla() As Xml.Linq.XElement
        Return Xml.Linq.XElement.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed.xml"))
    End Function

    ''' <summary>
    ''' A new temporary folder for the user's data, where the local database goes: under Mono it
    ''' follows XDG_CONFIG_HOME, whose value sXdg keeps to be put back.
    ''' </summary>
    Function NuevaCarpetaDatos(ByRef sXdg As String) As String
        sXdg = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim sDatos As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(sDatos)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sDatos)
        Return sDatos
    End Function

    ''' <summary>XDG_CONFIG_HOME back to sXdg, and the folder of NuevaCarpetaDatos deleted.</summary>
    Sub BorrarCarpetaDatos(ByVal sDatos As String, ByVal sXdg As String)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sXdg)
        ' FolderAlroza joins with "\", a plain character on Linux unless MONO_IOMAP maps it.
        For Each sCarpeta As String In {sDatos & "\Midetec", sDatos}
            If Directory.Exists(sCarpeta) Then Directory.Delete(sCarpeta, True)
        Next
    End Sub

    ''' <summary>A new domain reading sConfig, and T made in it.</summary>
    Function EnDominio(Of T As MarshalByRefObject)(ByVal sNombre As String, ByVal sConfig As String, ByRef oDominio As AppDomain) As T
        oDominio = AppDomain.CreateDomain(sNombre, Nothing, New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory, .ConfigurationFile = sConfig})
        Return CType(oDominio.CreateInstanceAndUnwrap(GetType(T).Assembly.FullName, GetType(T).FullName), T)
    End Function

    ''' <summary>
    ''' A fresh domain for each step, the last one unloaded: under Mono the first ASMX proxy of a
    ''' domain leaves it without its WCF endpoints (see ServiciosTests.LlamadasServicio), so T is
    ''' readied for the ASMX proxies (bAsmx) or for the WCF contracts.
    ''' </summary>
    Function NuevasLlamadas(Of T As ServiciosTests.LlamadasServicio)(ByVal sNombre As String, ByVal sConfig As String, ByRef oDominio As AppDomain, ByVal bAsmx As Boolean) As T
        Descargar(oDominio)
        Dim oLlamadas As T = EnDominio(Of T)(sNombre, sConfig, oDominio)
        If bAsmx Then oLlamadas.ConservarAppSettings() Else oLlamadas.PrepararContratosWcf()
        Return oLlamadas
    End Function

    Sub Descargar(ByRef oDominio As AppDomain)
        If oDominio IsNot Nothing Then AppDomain.Unload(oDominio)
        oDominio = Nothing
    End Sub

    ''' <summary>
    ''' Under Mono, in a domain with a configuration file of its own, the first ASMX proxy swaps
    ''' the configuration system for the web one, which lacks the domain's appSettings (and its
    ''' WCF endpoints): the settings go back into the collection it keeps. .NET keeps them. Runs in
    ''' the domain that calls it.
    ''' </summary>
    Sub ConservarAppSettings()
        Dim oAjustes As New Specialized.NameValueCollection(System.Configuration.ConfigurationManager.AppSettings)
        Dim oProxy As New WSAlrozaSOAP.Service1
        For Each sClave As String In oAjustes.AllKeys
            If System.Configuration.ConfigurationManager.AppSettings(sClave) Is Nothing Then System.Configuration.ConfigurationManager.AppSettings(sClave) = oAjustes(sClave)
        Next
    End Sub

End Module
