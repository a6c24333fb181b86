' Two calls to remote WCF services for SegundaGafa: downloading the Monturas list, and checking
' availability of one item by sEAN11 for a client. Both follow the same sequence as the recipe
' services: InstalaProxy, client creation, ConfiguracionServicio, Execute, Close. They then map
' rwcfOK to enumOK, any other status to enumERROR, and exceptions to enumEXCEPCION after aborting
' the channel. Unlike those services, they write start and end log entries and never log the
' service's error text.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.Data.Sql

Namespace Servicios
    Module ServicioSegundaGafa

#Region "Funciones Publicas"

        ''' <summary>
        ''' sMensajeError is passed to Execute but never logged here; on failure only the localized
        ''' error_recuperando_monturas text is written.
        ''' </summary>
        Public Function RecuperarMonturasSegundaGafa(ByRef cMonturas As clsListaZGAFAS) As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefRecuperaMonturasSegundaGafa.IwcfRecuperaMonturasSegundaGafaClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                sMensajeError = ""
                Call LogAlroza.EscribirEventLog("Empieza la descarga de Monturas Segunda Gafa ", "ServicioSegundaGafa.RecuperarMonturasSegundaGafa")
                Call ConfiguracionServicio(serv)
                estado = CType(serv.Execute(cMonturas, sMensajeError), eResultadoWCF)
                ' Close runs before the status is inspected, so a Close that throws turns even a
                ' successful download into enumEXCEPCION.
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog(Resources.Strings.error_recuperando_monturas, "ServicioSegundaGafa.RecuperarMonturasSegundaGafa")
                    iResult = eErrores.enumERROR
                Else
                    iResult = eErrores.enumOK
                End If
                ' This end entry is written for both OK and error statuses, but not after an
                ' exception, because the Catch skips it.
                Call LogAlroza.EscribirEventLog("Acabada la descarga de Monturas Segunda Gafa ", "ServicioSegundaGafa.RecuperarMonturasSegundaGafa")
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioSegundaGafa.RecuperarMonturasSegundaGafa")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

        ''' <summary>
        ''' Only enumOK means the call completed. sExistencia is passed ByRef to Execute along with
        ''' sEAN11 and cCliente.
        ''' </summary>
        Public Function ComprobarDispSegundaGafa(ByRef sExistencia As String, ByVal sEAN11 As String, ByVal cCliente As clsCliente) As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefComprobarDispSegundaGafa.IwcfComprobarDispSegundaGafaClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                sMensajeError = ""
                Call LogAlroza.EscribirEventLog("Empieza la comprobación de disponibilidad de segunda gafa", "ServicioSegundaGafa.ComprobarDispSegundaGafa")
                Call ConfiguracionServicio(serv)
                estado = CType(serv.Execute(sExistencia, sEAN11, cCliente, sMensajeError), eResultadoWCF)
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog(Resources.Strings.error_comprobar_disponibilidad_segunda_gafa, "ServicioSegundaGafa.ComprobarDispSegundaGafa")
                    iResult = eErrores.enumERROR
                Else
                    iResult = eErrores.enumOK
                End If
                Call LogAlroza.EscribirEventLog("Acabada la comprobación de disponibilidad de segunda gafa ", "ServicioSegundaGafa.ComprobarDispSegundaGafa")
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioSegundaGafa.ComprobarDispSegundaGafa")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

#End Region

    End Module
End Namespace
