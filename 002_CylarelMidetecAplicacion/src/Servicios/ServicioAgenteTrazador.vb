' Wraps calls to the tracer agent WCF service over net.tcp and to the ValriRia web service, and
' reports failures as an eErrores status. Each tracer method builds its own client from the
' trazador's DIRECCION and PUERTO plus the EndPointServicioTrazador app setting, and applies
' Utilidades.ConfiguracionServicioTrazador to it. It then makes its calls, calling Close when they
' succeed and Abort when they fail, so no client or state is shared between calls. Readings come
' back through ByRef list arguments. Exceptions are logged through LogAlroza, and some are also
' shown to the user in a modal message box.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos
Namespace Servicios
''' <summary>
''' Stateless module, so each function can be called independently and in any order; the tracer
''' functions repeat the same address and client-construction steps rather than sharing a helper.
''' </summary>
Module ServicioAgenteTrazador

    ''' <summary>
    ''' Realizar pruebas de conexión con el servicio de AgenteTrazador
    ''' </summary>
    ''' <param name="oTrazador">Entidad Trazador configurado para usar sus datos</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function VerificarConexion(ByRef oTrazador As INFO_AGENTESTRAZADOR) As Modulos.Enumeraciones.eErrores
        ' Starts as enumERROR so every path that never reaches the service, such as an empty
        ' DIRECCION, returns enumERROR. It is held as an Integer and converted back to eErrores on
        ' return.
        Dim resultado As Integer = Modulos.Enumeraciones.eErrores.enumERROR 'errores
        Dim DireccionTrazador As String
        ' oTrazador is dereferenced outside any Try, so a Nothing trazador raises
        ' NullReferenceException to the caller instead of returning a status.
        If Not String.IsNullOrEmpty(oTrazador.DIRECCION) Then
            If Not String.IsNullOrEmpty(oTrazador.PUERTO) Then
                ' Only the address is trimmed and the port is appended as is. For example,
                ' DIRECCION " trazador01 " with PUERTO "8000" gives "trazador01:8000".
                DireccionTrazador = oTrazador.DIRECCION.Trim & ":" & oTrazador.PUERTO
            Else
                DireccionTrazador = oTrazador.DIRECCION.Trim
            End If
            ' Reached as blank only when DIRECCION is whitespace and PUERTO is empty; a blank
            ' DIRECCION with a port still yields ":8000" and goes on to build a client.
            If DireccionTrazador.Trim = "" Then

            Else
                ' Initialised to Nothing so the catch below can tell whether construction got far
                ' enough to need Abort.
                Dim ser As ServRefAgenteTrazador.ServicioAgenteTrazadorClient = Nothing
                Dim ruta As String
                Dim ruta_identidad As String
                Try
                    ruta = "net.tcp://" & DireccionTrazador & "/Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/"
                    ' AppSettings returns Nothing for a missing key, so the If coalesces it to ""
                    ' so that the Trim calls below do not fail.
                    ruta_identidad = If(System.Configuration.ConfigurationManager.AppSettings("EndPointServicioTrazador"), "")
                    ' ruta always has the constant prefix, so when the setting is non-blank the
                    ' client uses that named endpoint configuration with the computed address.
                    ' When the setting is blank, the parameterless constructor uses the default
                    ' endpoint configuration and ignores DIRECCION and PUERTO.
                    If ruta.Trim.Length > 0 And ruta_identidad.Trim.Length > 0 Then
                        ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad, ruta)
                    Else
                        If ruta_identidad.Trim.Length > 0 Then
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad)
                        Else
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                        End If
                    End If
                    ' VerificarConexion passes True here, while the reading functions pass False.
                    Utilidades.ConfiguracionServicioTrazador(ser, True)
                    ' Conexion is a remote call; a False answer leaves resultado at enumERROR,
                    ' while only an exception produces enumEXCEPCION.
                    If ser.Conexion = True Then
                        resultado = Modulos.Enumeraciones.eErrores.enumOK
                    End If
                    ser.Close()
                Catch ex As Exception
                    ' Abort rather than Close, because closing a faulted WCF channel throws again.
                    If ser IsNot Nothing Then ser.Abort()
                    LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.VerificarConexion")
                    resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                End Try
            End If
        End If
        Return CType(resultado, Modulos.Enumeraciones.eErrores)
    End Function
    ''' <summary>
    ''' Retorna el valor de las últimas lecturas realizadas por el Agente Trazador
    ''' </summary>
    ''' <param name="oTrazador">Entidad Trazador configurado para usar sus datos</param>
    ''' <param name="oLecturasTrazador">Lista de entidades con los datos de lectura</param>
    ''' <param name="idjob"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LeerFormasTrazador(ByRef oTrazador As INFO_AGENTESTRAZADOR _
                                        , ByRef oLecturasTrazador As List(Of clsLecturasTrazador) _
                                        , Optional ByVal idjob As String = "") As Modulos.Enumeraciones.eErrores
        Dim resultado As Integer = Modulos.Enumeraciones.eErrores.enumERROR 'errores
        Dim DireccionTrazador As String
        If Not String.IsNullOrEmpty(oTrazador.DIRECCION) Then
            If Not String.IsNullOrEmpty(oTrazador.PUERTO) Then
                DireccionTrazador = oTrazador.DIRECCION.Trim & ":" & oTrazador.PUERTO
            Else
                DireccionTrazador = oTrazador.DIRECCION.Trim
            End If
            If DireccionTrazador.Trim = "" Then

            Else
                Dim ser As ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                Dim ruta As String
                Dim ruta_identidad As String
                Try
                    ruta = "net.tcp://" & DireccionTrazador & "/Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/"
                    ruta_identidad = If(System.Configuration.ConfigurationManager.AppSettings("EndPointServicioTrazador"), "")
                    If ruta.Trim.Length > 0 And ruta_identidad.Trim.Length > 0 Then
                        ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad, ruta)
                    Else
                        If ruta_identidad.Trim.Length > 0 Then
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad)
                        Else
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                        End If
                    End If
                    Utilidades.ConfiguracionServicioTrazador(ser, False)
                    ' Set after ConfiguracionServicioTrazador so these 10-second send and close
                    ' timeouts take precedence over whatever it configured.
                    ser.Endpoint.Binding.SendTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                    ser.Endpoint.Binding.CloseTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                    ' An empty idjob asks for the whole reading list, and a non-empty one asks for
                    ' the reading of that job only.
                    If String.IsNullOrEmpty(idjob) Then
                        Try
                            ' The returned list replaces the caller's list. If the service returns
                            ' Nothing, the For Each throws and the method returns enumEXCEPCION
                            ' with oLecturasTrazador already set to Nothing.
                            oLecturasTrazador = ser.getlistLECTURAS()
                            For Each oLecturaTrazador As clsLecturasTrazador In oLecturasTrazador
                                ' Only this branch stamps each reading with the trazador's ID;
                                ' readings fetched by idjob keep whatever IDTrazador the service
                                ' sent.
                                oLecturaTrazador.IDTrazador = oTrazador.ID
                            Next
                            resultado = Modulos.Enumeraciones.eErrores.enumOK
                            ser.Close()
                        Catch ex As Exception
                            ser.Abort()
                            resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                        End Try
                        ' Leaves the outer Try, so the idjob request below is skipped after a
                        ' full-list read.
                        Exit Try
                    End If
                    Try
                        oLecturasTrazador = ser.ObtenerLectura(idjob)
                        resultado = Modulos.Enumeraciones.eErrores.enumOK
                        ser.Close()
                    Catch ex As System.ServiceModel.EndpointNotFoundException
                        ser.Abort()
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(1).LeerFormasTrazador")
                        MsgBox(Resources.Strings.agente_trazador_desconectado, MsgBoxStyle.Critical)
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    Catch ex As Exception
                        ser.Abort()
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(2).LeerFormasTrazador")
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    End Try

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(3).LeerFormasTrazador")
                    resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                End Try
            End If
        End If
        Return CType(resultado, Modulos.Enumeraciones.eErrores)
    End Function
    ''' <summary>
    ''' Retorna el valor de las últimas lecturas de datos en el punto de lectura
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LeerDatosJalmeNia(ByRef oLecturasJalmeNia As List(Of ValriRia.clsLecturaJalmeNia) _
                                    , Optional ByVal idjob As String = "") As Modulos.Enumeraciones.eErrores
        ' Only an empty idjob does any work; with a non-empty idjob the function returns enumERROR
        ' without calling the service.
        Dim resultado As Integer = Modulos.Enumeraciones.eErrores.enumERROR 'errores
        Dim servidor As New ValriRia.Service1
        Dim urlws As String = ""
        Try
            ' A missing key leaves urlws as Nothing rather than throwing, and the Catch only
            ' guards configuration errors.
            urlws = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceBRIDAVIA")
        Catch ex As Exception
            'No hay URL
        End Try
        ' Timeout, URL and MantenerSesionActiva failures are all swallowed, so the download is
        ' still attempted and any resulting error surfaces from it.
        Try
            servidor.Timeout = 5000
            servidor.Url = urlws
            servidor.MantenerSesionActiva(Model.ModelLocator.GetInstance.Cliente.CLIENTE)
        Catch ex As Exception
            'No hay servidor
        End Try

        Try
            ' Allocated with upper bound 0, one element, before the call; the loop below reads the
            ' variable after the call, so the readings come back through this argument.
            Dim lecturasJalmeNia() As ValriRia.clsLecturaJalmeNia
            Dim resultadoWS As ValriRia.clsRespuesta

            If String.IsNullOrEmpty(idjob) Then
                Try
                    ' oLecturasJalmeNia must already exist. Results are added to it and never
                    ' replace it, so a Nothing list ends in -2.
                    lecturasJalmeNia = New ValriRia.clsLecturaJalmeNia(0) {}
                    resultadoWS = New ValriRia.clsRespuesta
                    ' Client code comes from the current model's CLIENTESAP while the session call
                    ' above used CLIENTE; "ALROZA" and "ES" are passed as fixed values.
                    resultadoWS = servidor.DescargaLecturasDatosJalmeNia(Model.ModelLocator.GetInstance.Cliente.CLIENTESAP _
                                                                           , "ALROZA" _
                                                                           , "ES" _
                                                                           , lecturasJalmeNia)
                    For Each obj As ValriRia.clsLecturaJalmeNia In lecturasJalmeNia
                        ' Readings are appended, so entries already in the caller's list are kept
                        ' and calling twice duplicates them.
                        oLecturasJalmeNia.Add(obj)
                    Next
                    resultado = Modulos.Enumeraciones.eErrores.enumOK
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador.LeerDatosJalmeNia")
                    resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                Finally
                    ' The web service proxy is disposed only on this branch, whether or not the
                    ' download succeeded.
                    servidor.Dispose()
                End Try
                Exit Try
            End If

        Catch ex As Exception
            ' Logged under the LeerFormasTrazador label, so log entries from this function carry
            ' that name.
            LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(3).LeerFormasTrazador")
            resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
        End Try
        Return CType(resultado, Modulos.Enumeraciones.eErrores)
    End Function

    Public Function ImportarFormaDesdeFichero(ByRef oTrazador As INFO_AGENTESTRAZADOR _
                                        , ByRef oLecturasTrazador As List(Of clsLecturasTrazador) _
                                        , Optional ByVal idjob As String = "" _
                                        , Optional byref sMensaje as String = "") As Modulos.Enumeraciones.eErrores
        Dim resultado As Integer = Modulos.Enumeraciones.eErrores.enumERROR 'errores
        Dim DireccionTrazador As String
        If Not String.IsNullOrEmpty(oTrazador.DIRECCION) Then
            If Not String.IsNullOrEmpty(oTrazador.PUERTO) Then
                DireccionTrazador = oTrazador.DIRECCION.Trim & ":" & oTrazador.PUERTO
            Else
                DireccionTrazador = oTrazador.DIRECCION.Trim
            End If
            If DireccionTrazador.Trim = "" Then

            Else
                Dim ser As ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                Dim ruta As String
                Dim ruta_identidad As String
                Try
                    ruta = "net.tcp://" & DireccionTrazador & "/Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/"
                    ruta_identidad = If(System.Configuration.ConfigurationManager.AppSettings("EndPointServicioTrazador"), "")
                    If ruta.Trim.Length > 0 And ruta_identidad.Trim.Length > 0 Then
                        ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad, ruta)
                    Else
                        If ruta_identidad.Trim.Length > 0 Then
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad)
                        Else
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                        End If
                    End If
                    Utilidades.ConfiguracionServicioTrazador(ser, false)

                    ' An empty idjob means an interactive import from a file chosen by the user;
                    ' otherwise it falls through to the same idjob read as LeerFormasTrazador.
                    If string.IsNullOrEmpty(idjob) Then
                        Try
                            ser.Endpoint.Binding.SendTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                            ser.Endpoint.Binding.CloseTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                            Dim respuesta_import As Boolean = False

                            Dim ficheroResultado As String = ""

                            ' Shown from this module on the calling thread, so the method must run
                            ' on a UI thread; an empty InitialDirectory lets the dialog pick its
                            ' default folder.
                            Dim ficheroOpen As New OpenFileDialog
                            ficheroOpen.CheckFileExists = True
                            ficheroOpen.CheckPathExists = True
                            ficheroOpen.InitialDirectory = ficheroResultado
                            Dim resultDialogo As DialogResult = ficheroOpen.ShowDialog()
                            ficheroResultado = ficheroOpen.FileName
                            If resultDialogo = DialogResult.OK Or resultDialogo = DialogResult.Yes Then
                                Dim directorio_fichero As String
                                Dim fichero_simple As String

                                ' Splits the chosen path. For C:\data\forma.txt, of length 17,
                                ' removing SafeFileName forma.txt, of length 9, gives C:\data\,
                                ' and the Replace on the next line leaves forma.txt.
                                directorio_fichero = ficheroResultado.Substring(0, ficheroResultado.Length - ficheroOpen.SafeFileName.Length)
                                fichero_simple = ficheroOpen.FileName.Replace(directorio_fichero, "")
                                Dim fichero_contenido As String = ""
                                Try
                                    Dim ruta_fichero As String = ""
                                    ' Drops the trailing backslash so the service receives
                                    ' C:\data, and ruta_fichero is rebuilt as C:\data\forma.txt.
                                    If Right(directorio_fichero.Trim, 1) = "\" Then
                                        directorio_fichero = directorio_fichero.Trim.Substring(0, directorio_fichero.Trim.Length - 1)
                                    End If
                                    ruta_fichero = directorio_fichero & "\" & fichero_simple
                                    Dim FileReader As StreamReader
                                    ' ASCII decoding turns every byte above 127 into '?', so
                                    ' accented text reaches the service altered.
                                    FileReader = New StreamReader(ruta_fichero, System.Text.Encoding.ASCII)
                                    fichero_contenido = "" & FileReader.ReadToEnd()
                                    FileReader.Close()
                                Catch

                                End Try
                                ' Sends the directory, the bare file name and the text to the
                                ' agent, which fills oLecturasTrazador and sMensaje through the
                                ' call's arguments.
                                respuesta_import = ser.IniciarImportacionFichero(oLecturasTrazador, sMensaje, False, directorio_fichero, fichero_simple, fichero_contenido)
                            End If
                            ' Set whenever no exception occurred, including when the user
                            ' cancelled the dialog, and regardless of respuesta_import.
                            resultado = Modulos.Enumeraciones.eErrores.enumOK 'todo ha ido bien
                            ser.Close()
                        Catch ex As Exception
                            ' Any exception here, not only a lost connection, shows the
                            ' disconnected message, and nothing is logged.
                            MsgBox(Resources.Strings.agente_trazador_desconectado, MsgBoxStyle.Critical)
                            ser.Abort()
                            resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                        End Try
                        Exit Try
                    End If
                    Try
                        oLecturasTrazador = ser.ObtenerLectura(idjob)
                        resultado = Modulos.Enumeraciones.eErrores.enumOK
                        ser.Close()
                    Catch ex As System.ServiceModel.EndpointNotFoundException
                        ser.Abort()
                        ' Both the idjob read and the failures below log under the
                        ' LeerFormasTrazador labels.
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(1).LeerFormasTrazador")
                        MsgBox(Resources.Strings.agente_trazador_desconectado, MsgBoxStyle.Critical)
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    Catch ex As Exception
                        ser.Abort()
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(2).LeerFormasTrazador")
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    End Try

                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(3).LeerFormasTrazador")
                    resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                End Try
            End If
        End If
        Return CType(resultado, Modulos.Enumeraciones.eErrores)
    End Function
    ''' <summary>
    ''' Retorna el valor más reciente de las últimas lecturas realizadas por el Agente Trazador
    ''' </summary>
    ''' <param name="oTrazador">Entidad Trazador configurado para usar sus datos</param>
    ''' <param name="oLecturasTrazador">Lista de entidades con los datos de lectura</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CargarUltimaLectura(ByRef oTrazador As INFO_AGENTESTRAZADOR, ByRef oLecturasTrazador As List(Of clsLecturasTrazador)) As Modulos.Enumeraciones.eErrores
        Dim resultado As Integer = Modulos.Enumeraciones.eErrores.enumERROR 'errores
        Dim DireccionTrazador As String
        If Not String.IsNullOrEmpty(oTrazador.DIRECCION) Then
            If Not String.IsNullOrEmpty(oTrazador.PUERTO) Then
                DireccionTrazador = oTrazador.DIRECCION.Trim & ":" & oTrazador.PUERTO
            Else
                DireccionTrazador = oTrazador.DIRECCION.Trim
            End If
            If DireccionTrazador.Trim = "" Then

            Else
                Dim ser As ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                Dim ruta As String
                Dim ruta_identidad As String
                Try
                    ruta = "net.tcp://" & DireccionTrazador & "/Cylarel.Midetec.AgenteTrazador/ServicioAgenteTrazador/"
                    ruta_identidad = If(System.Configuration.ConfigurationManager.AppSettings("EndPointServicioTrazador"), "")
                    If ruta.Trim.Length > 0 And ruta_identidad.Trim.Length > 0 Then
                        ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad, ruta)
                    Else
                        If ruta_identidad.Trim.Length > 0 Then
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient(ruta_identidad)
                        Else
                            ser = New ServRefAgenteTrazador.ServicioAgenteTrazadorClient
                        End If
                    End If
                    Utilidades.ConfiguracionServicioTrazador(ser, False)
                    ser.Endpoint.Binding.SendTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                    ser.Endpoint.Binding.CloseTimeout = TimeSpan.FromSeconds(10) ' Do define the EndPoint
                    Try
                        ' Replaces the caller's list with what the agent returns. Unlike
                        ' LeerFormasTrazador, this path does not stamp IDTrazador on the readings.
                        oLecturasTrazador = ser.ObtenerUltimaLectura()
                        resultado = Modulos.Enumeraciones.eErrores.enumOK
                        ser.Close()
                    Catch ex As System.ServiceModel.EndpointNotFoundException
                        ser.Abort()
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(1).LeerFormasTrazador")
                        ' As in the other readers, only an unreachable endpoint shows the modal
                        ' message; other failures are just logged.
                        MsgBox(Resources.Strings.agente_trazador_desconectado, MsgBoxStyle.Critical)
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    Catch ex As Exception
                        ser.Abort()
                        LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(2).LeerFormasTrazador")
                        resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                    End Try
                Catch ex As Exception
                    LogAlroza.EscribirEventLog(ex.ToString, "ServicioAgenteTrazador(3).LeerFormasTrazador")
                    resultado = Modulos.Enumeraciones.eErrores.enumEXCEPCION
                End Try
            End If
        End If
        Return CType(resultado, Modulos.Enumeraciones.eErrores)
    End Function


End Module
End Namespace
