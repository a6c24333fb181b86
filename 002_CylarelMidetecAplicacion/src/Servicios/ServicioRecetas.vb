' Wraps five recipe operations against remote WCF services: fetching one recipe, saving one,
' searching the shared recipe list, and deleting or sending a batch. Every function follows the
' same sequence: InstalaProxy, create the generated client, ConfiguracionServicio, Execute, Close,
' then map the returned status onto eErrores. A status other than rwcfOK becomes enumERROR. An
' exception inside the Try aborts the channel and becomes enumEXCEPCION, so callers get a code
' instead of the exception. ObtenerListaRecetas, BorrarRecetas and EnviarRecetas read or write the
' shared model held in modelo.
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace Servicios
    Module ServicioRecetas

#Region "Atributos"

        ''' <summary>
        ''' Shared model singleton, fetched once when the module is first used. ObtenerListaRecetas
        ''' passes its recipe search list to the service, and the batch functions take the SAP
        ''' client code from its Cliente.
        ''' </summary>
        Private modelo As Model.ModelLocator = Model.ModelLocator.GetInstance()
#End Region

#Region "Funciones Publicas"

        ''' <summary>
        ''' Returns enumOK only when Execute reports rwcfOK and the channel then closes without
        ''' error. The recipe object is handed by reference straight to the service call.
        ''' </summary>
        Public Function RecuperarReceta(ByRef cReceta As clsReceta) As eErrores
            ' Runs before the client is created and outside the Try, so a failure here reaches the
            ' caller instead of becoming enumEXCEPCION.
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefRecuperarReceta.IwcfRecuperarRecetaClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                Call ConfiguracionServicio(serv)
                sMensajeError = ""
                ' RECETA and CLIENTE are read inside the Try, so a Nothing cReceta ends as
                ' enumEXCEPCION rather than an unhandled exception.
                Call LogAlroza.EscribirEventLog("Receta:" + cReceta.RECETA + ".Cliente: " + cReceta.CLIENTE, "RecuperarReceta")
                estado = CType(serv.Execute(cReceta, sMensajeError), eResultadoWCF)
                ' The service's own error text is logged here. The status is checked again after
                ' Close so that the channel is closed on both the success and the failure path.
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog("Error SAP: " & sMensajeError, "ServicioRecetas.RecuperarReceta")
                End If
                ' If Close throws, the Catch aborts the channel and the result is enumEXCEPCION,
                ' even when Execute itself returned rwcfOK.
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog(Resources.Strings.error_recuperando_pedido, "ServicioRecetas.RecuperarReceta")
                    iResult = eErrores.enumERROR
                    ' Exit Try skips the enumOK assignment below, so enumERROR is what gets
                    ' returned.
                    Exit Try
                End If
                iResult = eErrores.enumOK
            Catch ex As Exception
                ' Abort is used here rather than Close, because a faulted WCF channel cannot be
                ' closed gracefully.
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioRecetas.RecuperarReceta")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

        ''' <summary>
        ''' Same sequence as RecuperarReceta, but with no log entry before the call; the localized
        ''' text logged on failure is error_grabando_pedido.
        ''' </summary>
        Public Function GuardarReceta(ByRef cReceta As clsReceta) As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefGuardarReceta.IwcfGuardarRecetaClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                Call ConfiguracionServicio(serv)
                sMensajeError = ""
                estado = CType(serv.Execute(cReceta, sMensajeError), eResultadoWCF)
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog("Error SAP: " & sMensajeError, "ServicioRecetas.GuardarReceta")
                End If
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog(Resources.Strings.error_grabando_pedido, "ServicioRecetas.GuardarReceta")
                    iResult = eErrores.enumERROR
                    Exit Try
                End If
                iResult = eErrores.enumOK
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioRecetas.GuardarReceta")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

        ''' <summary>
        ''' Takes no argument and passes the shared modelo.RecetasListaBusqueda to the service, so
        ''' whatever is set on that object before the call is what gets sent.
        ''' </summary>
        Public Function ObtenerListaRecetas() As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefBuscarRecetas.IwcfBuscarRecetasClient
            Dim sMensajeError As String = ""
            Dim estado As eResultadoWCF
            Try
                Call ConfiguracionServicio(serv)
                ' Cleared before the call, so entries from an earlier search are not carried into
                ' this one.
                modelo.RecetasListaBusqueda.listRECETAS.Clear()
                estado = CType(serv.Execute(modelo.RecetasListaBusqueda, sMensajeError), eResultadoWCF)
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog("Error SAP: " & sMensajeError, "ServicioRecetas.ObtenerListaRecetas")
                End If
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog(Resources.Strings.error_recuperando_recetas, "ServicioRecetas.ObtenerListaRecetas")
                    iResult = eErrores.enumERROR
                    Exit Try
                End If
                iResult = eErrores.enumOK
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioRecetas.ObtenerListaRecetas")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

        ''' <summary>
        ''' Overwrites cRecetas.CLIENTE with the SAP client code held in modelo.Cliente before
        ''' sending, so any client the caller set is ignored. Unlike the single-recipe functions, a
        ''' failure logs only the service's message, not a localized one.
        ''' </summary>
        Public Function BorrarRecetas(ByRef cRecetas As clsRecetasLista) As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefBorrarRecetas.IwcfBorrarRecetasClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                Call ConfiguracionServicio(serv)
                ' Starts as Nothing. Concatenating Nothing with & yields an empty string, so if it
                ' is still Nothing the log line reads just "Error SAP: ".
                sMensajeError = Nothing
                cRecetas.CLIENTE = modelo.Cliente.CLIENTESAP
                estado = CType(serv.Execute(cRecetas, sMensajeError), eResultadoWCF)
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog("Error SAP: " & sMensajeError, "ServicioRecetas.BorrarRecetas")
                    iResult = eErrores.enumERROR
                    Exit Try
                End If
                iResult = eErrores.enumOK
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioRecetas.BorrarRecetas")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

        ''' <summary>
        ''' Same flow as BorrarRecetas against the ServRefEnviarPedidoReceta client, and CLIENTE is
        ''' overwritten the same way.
        ''' </summary>
        Public Function EnviarRecetas(ByRef cRecetas As clsRecetasLista) As eErrores
            InstalaProxy(False, Nothing, Nothing)
            Dim iResult As eErrores
            Dim serv As New ServRefEnviarPedidoReceta.IwcfEnviarPedidoRecetaClient
            Dim sMensajeError As String
            Dim estado As eResultadoWCF
            Try
                Call ConfiguracionServicio(serv)
                sMensajeError = Nothing
                cRecetas.CLIENTE = modelo.Cliente.CLIENTESAP
                If estado = eResultadoWCF.rwcfOK Then
                    estado = CType(serv.Execute(cRecetas, sMensajeError), eResultadoWCF)
                End If
                serv.Close()
                If estado <> eResultadoWCF.rwcfOK Then
                    Call LogAlroza.EscribirEventLog("Error SAP: " & sMensajeError, "ServicioRecetas.EnviarRecetas")
                    iResult = eErrores.enumERROR
                    Exit Try
                End If
                iResult = eErrores.enumOK
            Catch ex As Exception
                serv.Abort()
                Call LogAlroza.EscribirEventLog(ex.ToString, "ServicioRecetas.EnviarRecetas")
                iResult = eErrores.enumEXCEPCION
            End Try
            serv = Nothing
            Return iResult
        End Function

#End Region

    End Module

End Namespace
