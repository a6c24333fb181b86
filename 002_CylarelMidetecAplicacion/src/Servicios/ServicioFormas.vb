' Sends form records (clsForma, or a clsFormasLista for the list) to four remote WCF clients, one
' per operation, and maps each outcome to an eErrores value. Every call follows the same path:
' install the proxy, create and configure the client, stamp the customer code from the shared
' ModelLocator singleton onto the request, call Execute, then Close. A result of rwcfOK gives
' enumOK. Any other result logs the SAP message and gives enumERROR. An exception aborts the
' client and gives enumEXCEPCION. Request objects are passed ByRef and changed in place, so
' callers see the stamped CLIENTE afterwards.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Deployment.Application.ApplicationDeployment
Imports System.Deployment
Namespace Servicios
    Friend Module ServicioFormas
        ''' <summary>
        ''' Shared singleton; the functions here read only model.Cliente.CLIENTESAP from it.
        ''' </summary>
        Private model As ModelLocator = ModelLocator.GetInstance
        ''' <summary>
        ''' The caller's MensajeErrorSAP variable is handed straight to Execute and is written to
        ''' the event log when the result is not OK. Unlike ObtenerListaFormas and RecuperarForma,
        ''' it is not reset to Nothing first.
        ''' </summary>
        Public Function GuardarForma(ByRef cForma As clsForma, ByRef MensajeErrorSAP As String) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eResultado As Enumeraciones.eResultadoWCF
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim srvGuardarForma As New ServRefGuardarForma.IwcfGuardarFormaClient
            Try
                Utilidades.ConfiguracionServicio(srvGuardarForma)
                ' Replaces whatever customer the caller set with the one held in the shared model,
                ' so the request always carries the model's customer.
                cForma.CLIENTE = model.Cliente.CLIENTESAP
                eResultado = CType(srvGuardarForma.Execute(cForma, MensajeErrorSAP), Enumeraciones.eResultadoWCF)
                ' Close runs before the result is read; if Close throws, the Catch returns
                ' enumEXCEPCION even when Execute reported OK.
                srvGuardarForma.Close()
                ' Any value other than rwcfOK is treated as a failure here, not only rwcfKO.
                If eResultado <> Enumeraciones.eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioPedidos.EnviarPedido")
                    eErrAvisoEsp = Enumeraciones.eErrores.enumERROR
                Else
                    eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                End If
            Catch ex As Exception
                srvGuardarForma.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioFormas.GuardarForma")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvGuardarForma = Nothing
            Return eErrAvisoEsp
        End Function
        ''' <summary>
        ''' A non-OK SAP result is logged here and the function returns enumERROR, so the
        ''' return value tells a SAP error apart from a successful download.
        ''' </summary>
        Public Function ObtenerListaFormas(ByRef cFormasLista As clsFormasLista) As Enumeraciones.eErrores
            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim srvBuscarFormas As New ServRefBuscarFormas.IwcfBuscarFormasClient
            Dim eResultado As Enumeraciones.eResultadoWCF
            Dim MensajeErrorSAP As String
            Try
                LogAlroza.EscribirEventLog("Empieza la descarga de ListaFormas ", "ServicioFormas.ObtenerListaFormas")
                ' Both lists are emptied before the request, so after an error result or an
                ' exception the caller gets empty lists instead of the previous results. If either
                ' list is Nothing, Clear throws and the Catch returns enumEXCEPCION.
                cFormasLista.listFORMAS_CTE.Clear()
                cFormasLista.listFORMAS_CTE_LIST.Clear()
                Utilidades.ConfiguracionServicio(srvBuscarFormas)
                MensajeErrorSAP = Nothing
                cFormasLista.CLIENTE = model.Cliente.CLIENTESAP
                eResultado = CType(srvBuscarFormas.Execute(cFormasLista, MensajeErrorSAP), Enumeraciones.eResultadoWCF)
                srvBuscarFormas.Close()
                If eResultado <> Enumeraciones.eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioFormas.ObtenerListaFormas")
                    eErrAvisoEsp = Enumeraciones.eErrores.enumERROR
                Else
                    eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                End If
                ' Reached for both OK and error results. On an exception only the exception text
                ' is logged, so a start entry with no matching end entry marks a thrown call.
                LogAlroza.EscribirEventLog("Acabada la descarga de ListaFormas ", "ServicioFormas.ObtenerListaFormas")
            Catch ex As Exception
                srvBuscarFormas.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioFormas.ObtenerListaFormas")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            End Try
            srvBuscarFormas = Nothing

            Return eErrAvisoEsp
        End Function
        Public Function RecuperarForma(ByRef cForma As clsForma) As Enumeraciones.eErrores
            ' The popup opens before the Try; the Finally closes it after success, after an error
            ' result and after a caught exception.
            Utilidades.AbrirScreenPopup()
            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim srvRecuperarForma As New ServRefRecuperarForma.IwcfRecuperarFormaClient
            Dim eResultado As Enumeraciones.eResultadoWCF
            Dim MensajeErrorSAP As String
            Try
                Utilidades.ConfiguracionServicio(srvRecuperarForma)
                MensajeErrorSAP = Nothing
                cForma.CLIENTE = model.Cliente.CLIENTESAP
                eResultado = CType(srvRecuperarForma.Execute(cForma, MensajeErrorSAP), Enumeraciones.eResultadoWCF)
                srvRecuperarForma.Close()
                If eResultado <> Enumeraciones.eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioFormas.RecuperarForma")
                    eErrAvisoEsp = Enumeraciones.eErrores.enumERROR
                Else
                    eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                End If
            Catch ex As Exception
                srvRecuperarForma.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioFormas.RecuperarForma")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            Finally
                Utilidades.CerrarScreenPopup()
            End Try
            srvRecuperarForma = Nothing
            Return eErrAvisoEsp
        End Function
        ''' <summary>
        ''' Same pattern as GuardarForma: the caller's MensajeErrorSAP goes to Execute as is and is
        ''' logged when the result is not OK.
        ''' </summary>
        Public Function BorrarForma(ByRef cForma As clsForma, ByRef MensajeErrorSAP As String) As Enumeraciones.eErrores

            Utilidades.InstalaProxy(False, Nothing, Nothing)
            Dim eResultado As Enumeraciones.eResultadoWCF
            Dim eErrAvisoEsp As Enumeraciones.eErrores
            Dim srvBorrarForma As New ServRefBorrarForma.IwcfBorrarFormaClient
            Try
                Utilidades.ConfiguracionServicio(srvBorrarForma)
                cForma.CLIENTE = model.Cliente.CLIENTESAP
                eResultado = CType(srvBorrarForma.Execute(cForma, MensajeErrorSAP), Enumeraciones.eResultadoWCF)
                srvBorrarForma.Close()
                If eResultado <> Enumeraciones.eResultadoWCF.rwcfOK Then
                    LogAlroza.EscribirEventLog("Error SAP: " & MensajeErrorSAP, "ServicioFormas.RecuperarForma")
                    eErrAvisoEsp = Enumeraciones.eErrores.enumERROR
                Else
                    eErrAvisoEsp = Enumeraciones.eErrores.enumOK
                End If
            Catch ex As Exception
                srvBorrarForma.Abort()
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioFormas.BorrarForma")
                eErrAvisoEsp = Enumeraciones.eErrores.enumEXCEPCION
            Finally
            End Try
            srvBorrarForma = Nothing
            Return eErrAvisoEsp
        End Function
        ''' <summary>
        ''' Copies the nine fields assigned in the With block from cOrigen onto the existing
        ''' cDestino object. No new object is created, and any other field of cDestino keeps its
        ''' value. A Nothing argument raises an exception that is logged here and rethrown to the
        ''' caller.
        ''' </summary>
        Private Sub CopiarCamposClaseFormas(ByRef cOrigen As clsForma, ByRef cDestino As clsForma)
            Try
                With cDestino
                    .CLIENTE = cOrigen.CLIENTE
                    .MARCA = cOrigen.MARCA
                    .MONTURA = cOrigen.MONTURA
                    .TIPO_MONTURA = cOrigen.TIPO_MONTURA
                    .BISEL = cOrigen.BISEL
                    .TIPO_TRZDR = cOrigen.TIPO_TRZDR
                    .CALIBRE = cOrigen.CALIBRE
                    .PUENTE = cOrigen.PUENTE
                    .ALTURABOX = cOrigen.ALTURABOX
                End With
            Catch ex As Exception
                LogAlroza.EscribirEventLog(ex.ToString, "ServicioFormas.CopiarCamposClaseFormas")
                Throw ex
            End Try

        End Sub
    End Module
End Namespace
