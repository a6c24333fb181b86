' Sends an email through a remote WCF client and turns the outcome into an eErrores code. The
' proxy is installed and the client configured before Execute. The client is closed on the normal
' path and aborted on an exception. Only rwcfKO counts as a failure; any other result is logged as
' a sent request and returns enumOK.
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Namespace Servicios
    Friend Module ServicioCorreo
        Private model As ModelLocator = ModelLocator.GetInstance
        Public Function EnvioCorreo(ByVal ConCopia As String, ByVal Subject As String, ByVal Body As String) As Enumeraciones.eErrores
            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eResultado As Enumeraciones.eResultadoWCF
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim srvEnvioCorreo As New ServRefEnvioCorreo.IwcfEnvioCorreoClient
            Dim sMsg As String
            Try
                Utilidades.ConfiguracionServicio(srvEnvioCorreo)

                eResultado = CType(srvEnvioCorreo.Execute(ConCopia, Subject, Body), Enumeraciones.eResultadoWCF)

                ' Close runs before the result is checked, so an exception from Close goes to the
                ' Catch and returns enumEXCEPCION even after a successful send.
                srvEnvioCorreo.Close()
                If eResultado = Enumeraciones.eResultadoWCF.rwcfKO Then
                    LogAlroza.EscribirEventLog(Resources.Strings.error_enviando_correo, "ServicioCorreo.EnvioCorreo")
                    eErrAvisoEsp = Enumeraciones.eErrores.enumERROR
                    ' Exit Try leaves the block with enumERROR already set and skips the success
                    ' log entry.
                    Exit Try
                Else
                    sMsg = Resources.Strings.correo_solicitud_acceso & " " & ConCopia & ", " & DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")
                    LogAlroza.EscribirEventLog(sMsg, Resources.Strings.solicitud_acceso)

                    eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                End If
            Catch ex As Exception
                srvEnvioCorreo.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioCorreo.EnvioCorreo")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvEnvioCorreo = Nothing

            Return eErrAvisoEsp
        End Function
    End Module
End Namespace
