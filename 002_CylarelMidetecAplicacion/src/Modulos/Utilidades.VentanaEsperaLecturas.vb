Imports System.Windows.Forms
Imports Microsoft.Win32


Imports Cylarel.Midetec.Aplicacion.Enumeraciones
Imports System.Reflection
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace Modulos
Partial Friend Module Utilidades

#Region "Variables"

    ' Variables globales.
#End Region


#Region "Procedimientos"

    '''<summary>
    ''' Abre la ventana de espera en función del código de servicio pasado como parámetro. Rellena los parámetros con los datos obtenidos por 
    ''' la ventana. Antes de llamar a este método debe rellenarse con valores por defecto los parámetros dentro de la llamada al procedimiento. 
    ''' Un código de servicio es un número que determina un proceso en la ventana de espera.
    '''</summary>
    '''<param name="CodigoServicio">Parámetro de entrada. Código del servicio que va a ejecutarse. Dichos códigos de servicio se almacenan 
    ''' en la tabla "MAESTRO_TABLAS" de la base de datos de ALROZA. </param>
    '''<param name="DescricionServicio">Parámetro de entrada. Rótulo que describe lo que está a punto de ejecutarse.</param>
    '''<param name="CodigoRetorno">Parámetro de salida. Retorna un código que indica si ha habido éxito o si se ha producido un error.
    ''' 0 - No hay error.
    ''' 100 - Ha habido un error no definido.
    ''' Resto de casos - Código de error SAP</param>
    '''<param name="MensajeError">Parámetro de salida. Descripción del error de acuerdo al código de retorno</param>
    '''<param name="Oferta">Parámetro de salida. Objeto donde se rellenan los datos devueltos por la consulta primaria después de haber consultado SAP</param>
    '''<param name="Monturas">Parámetro de salida. Colección de monturas cargadas</param>
    '''<param name="Trazador">Parámetro de salida. Trazador devuelto para ser tomado como referencia en el resto de la aplicación</param>
    '''<param name="LecturasTrazador">Parámetro de entrada. Lista de lecturas del trazador</param>
    '''<param name="Receta">Parámetro de salida. Receta que se ha cargado</param>
    '''<param name="ListaRecetas">Parámetro de salida. Lista de recetas cargadas</param>
    '''<param name="Pedido">Parámetro de salida. Pedido cargado</param>
    '''<param name="CodigoClienteSAP">Parámetro de entrada. Código de cliente SAP. Identificador del cliente el cual se conoce a través del servicio de login</param>
    '''<param name="ClaveActual">Parámetro de entrada. Clave que inserta el usuario. Parámetro fundamental para validar el login</param>
    '''<param name="NuevaClave">Parámetro de entrada. Clave nueva del usuario</param>
    '''<param name="Forma">Parámetro de entrada. Forma que va a asignarse al usuario sobre el que se está realiando el proceso</param>
    '''<param name="CopiaCorreo">Parámetro de entrada. Parámetro que conserva la dirección de correo a donde van a enviarse los datos.</param>
    '''<param name="AsuntoCorreo">Parámetro de entrada. Asunto de correo que se va a enviar</param>
    '''<param name="MensajeCorreo">Parámetro de entrada. Mensaje del correo a enviar</param>
#Region "AbrirVentanaEspera"

    ''' <summary>
    ''' Callers pass most arguments by position, with empty slots between commas. Adding, removing
    ''' or reordering any parameter shifts every such call onto the wrong parameter.
    ''' </summary>
    Public Sub AbrirVentanaEspera(
        ByVal CodigoServicio As Integer,
        ByVal DescricionServicio As String,
        ByRef CodigoRetorno As Integer,
        Optional ByRef MensajeError As String = "",
        Optional ByRef Oferta As ClassLibraryAlroza.EntidadesAlroza.clsOferta = Nothing,
        Optional ByRef Monturas As ClassLibraryAlroza.EntidadesAlroza.clsMonturasLista = Nothing,
        Optional ByRef Trazador As INFO_AGENTESTRAZADOR = Nothing,
        Optional ByRef LecturasTrazador As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador) = Nothing,
        Optional ByVal ID_job As String = "",
        Optional ByRef Receta As ClassLibraryAlroza.EntidadesAlroza.clsReceta = Nothing,
        Optional ByRef ListaRecetas As ClassLibraryAlroza.EntidadesAlroza.clsRecetasLista = Nothing,
        Optional ByRef Pedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing,
        Optional ByVal CodigoClienteSAP As String = "",
        Optional ByVal ClaveActual As String = "",
        Optional ByVal NuevaClave As String = "",
        Optional ByVal Forma As ClassLibraryAlroza.EntidadesAlroza.clsForma = Nothing,
        Optional ByVal CopiaCorreo As String = "",
        Optional ByVal AsuntoCorreo As String = "",
        Optional ByVal MensajeCorreo As String = "",
        Optional ByRef pedidoComparar As ClassLibraryAlroza.EntidadesAlroza.clsPedido = Nothing,
        Optional ByRef datosComparacion As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT = Nothing,
        Optional ByRef precalibrado As Boolean = False,
        Optional ByRef MonturasSegundaGafa As ClassLibraryAlroza.EntidadesAlroza.clsListaZGAFAS = Nothing,
        Optional ByVal sEAN11 As String = "",
        Optional ByRef sExistencia As String = "",
        Optional imagenAProcesar As String = "",
        Optional ByRef otrosDatos As String = "",
        Optional ByRef imagenProcesada As String = "",
        Optional ByRef oConsultaTablaFFS As ClassLibraryAlroza.EntidadesAlroza.clsConsultaTablasFFS = Nothing,
        Optional oLista As List(Of ClassLibraryAlroza.Estructuras.clsZLISTPEDIDOS) = Nothing,
        Optional ByRef oObjetoGenerico1 As Object = Nothing,
        Optional ByRef oObjetoGenerico2 As Object = Nothing
        )

        Dim dlgVentanaEspera As View.ProgressBar.VentanaEspera = Nothing

        Try

            dlgVentanaEspera = New View.ProgressBar.VentanaEspera(CodigoServicio, DescricionServicio, Oferta, Monturas, Trazador, LecturasTrazador, ID_job, Receta, ListaRecetas, Pedido, CodigoClienteSAP, ClaveActual, NuevaClave, Forma, CopiaCorreo, AsuntoCorreo, MensajeCorreo, pedidoComparar, datosComparacion, precalibrado, MonturasSegundaGafa, sEAN11, sExistencia, imagenAProcesar, otrosDatos, imagenProcesada, oConsultaTablaFFS, oLista, oObjetoGenerico1, oObjetoGenerico2)

            ' The wait window takes the owner's bounds and state so that it covers the owner
            ' exactly. A maximized owner gives a maximized wait window.
            dlgVentanaEspera.Owner = ownerWindow_VentanaEspera
            dlgVentanaEspera.Width = ownerWindow_VentanaEspera.Width
            dlgVentanaEspera.Height = ownerWindow_VentanaEspera.Height
            dlgVentanaEspera.Left = ownerWindow_VentanaEspera.Left
            dlgVentanaEspera.Top = ownerWindow_VentanaEspera.Top
            dlgVentanaEspera.WindowState = ownerWindow_VentanaEspera.WindowState

            Try
                ' ShowDialog blocks until the window closes, and its results are read only after
                ' that. If it raises InvalidOperationException, the results are still read from
                ' the unshown window.
                dlgVentanaEspera.ShowDialog()

            Catch ex As InvalidOperationException
                Diagnostics.Debugger.Break()
            End Try

            ' Recupero los valores de la ventana
            CodigoRetorno = dlgVentanaEspera.CODIGO_RETORNO
            MensajeError = dlgVentanaEspera.MENSAJE_ERROR
            Oferta = dlgVentanaEspera.OFERTA_ACTUALIZADA
            Monturas = dlgVentanaEspera.MONTURAS_CARGADAS
            Trazador = dlgVentanaEspera.TRAZADOR_CONECTADO
            LecturasTrazador = dlgVentanaEspera.LISTA_LECTURAS_TRAZADOR
            Receta = dlgVentanaEspera.RECETA_CARGADA
            ListaRecetas = dlgVentanaEspera.LISTA_RECETAS_CARGADAS
            Pedido = dlgVentanaEspera.PEDIDO_CARGADO
            Forma = dlgVentanaEspera.FORMA_GUARDADA
            pedidoComparar = dlgVentanaEspera.PEDIDO_COMPARAR
            datosComparacion = dlgVentanaEspera.DATOS_COMPARACION
            precalibrado = dlgVentanaEspera.ES_PRECALIBRADO
            MonturasSegundaGafa = dlgVentanaEspera.MONTURAS_SG_CARGADAS
            sExistencia = dlgVentanaEspera.EXISTENCIA
            imagenProcesada = dlgVentanaEspera.IMAGEN_PROCESADA
            otrosDatos = dlgVentanaEspera.OTROS_DATOS
            oConsultaTablaFFS = dlgVentanaEspera.CONSULTA_TABLA_FFS

            oObjetoGenerico1 = dlgVentanaEspera.OBJETO_GENERICO1
            oObjetoGenerico2 = dlgVentanaEspera.OBJETO_GENERICO2
            LogAlroza.EscribirEventLog("12.6 Fi de abrirVentanaEspera", "Utilidades.AbrirVentanaEspera")

        Catch ex As Exception
            ' The service code is logged with the message so that a failure can be traced to the
            ' service that caused it.
            LogAlroza.EscribirEventLog(ex.Message, "Utilidades.AbrirVentanaEspera:" & CodigoServicio.ToString)

            Throw ex
        Finally
            dlgVentanaEspera = Nothing
        End Try

    End Sub

#End Region

    '''<summary>
    ''' Obtiene las lecturas de todos los agentes Trazadores del centro que estén operativos
    '''</summary>
#Region "LecturasAgenteTrazador"
    ''' <summary>
    ''' listLecturas may be Nothing, in which case a new list is created and handed back. Each
    ''' device gets its own wait window, and a failing device does not stop the remaining ones.
    ''' </summary>
    Public Sub LecturasAgenteTrazador(ByRef listLecturas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador))
        Dim ierror As Integer
        Dim codigoOut As Integer
        Dim textoConError As ArrayList
        Dim listTrazadores As List(Of INFO_AGENTESTRAZADOR)
        Dim listLecturasTrazador As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
        Dim descripcion As String
        Dim mensaje As String
        Dim trazador As INFO_AGENTESTRAZADOR

        Try
            ierror = 0
            ' Recupero la lista de trazadores del centro
            If Not listLecturas Is Nothing Then
                ' The list is emptied in place rather than replaced, so any other reference to the
                ' same list also sees it cleared.
                listLecturas.RemoveRange(0, listLecturas.Count())
            Else
                listLecturas = New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
            End If
            textoConError = New ArrayList
            listTrazadores = New List(Of INFO_AGENTESTRAZADOR)
            ' The list returned by the DAO replaces the empty one created above.
            listTrazadores = DAO.TrazadorDAO.getTrazadores()
            For Each trazador In listTrazadores
                ' Obtengo las lecturas del trazador
                listLecturasTrazador = New List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador)
                descripcion = Resources.Strings.ventana_espera_lecturas_trazadores
                ' {0} in the resource text takes the device ID, so each wait window names its
                ' device.
                descripcion = descripcion.Replace("{0}", trazador.ID)
                AbrirVentanaEspera( _
                        Enumeraciones.eServiciosVentanaEspera.enumLecturasAgenteTrazador, _
                        descripcion, _
                        codigoOut, _
                        , _
                        Nothing, _
                        Nothing, _
                        trazador, _
                        listLecturasTrazador)


                ' Readings returned for a device are appended whether or not its code reports an
                ' error.
                listLecturas.AddRange(listLecturasTrazador)


                ' Compruebo si se ha producido un error
                If codigoOut <> 0 Then
                    ierror = ierror + 1
                    ' Compongo el mensaje añadiendo el "ID" del trazador que ha fallado
                    textoConError.Add(trazador.ID)
                End If
            Next
            ' Compruebo si ha habido algún error
            If ierror > 0 Then
                mensaje = Resources.Strings.error_lecturas_agentes
                ' {0} gets the failure count and {1} the plural suffix. With 2 failures, {1}
                ' becomes "s". With 1, it becomes empty.
                mensaje = mensaje.Replace("{0}", ierror.ToString.Trim)
                If ierror = 1 Then
                    mensaje = mensaje.Replace("{1}", "")
                Else
                    mensaje = mensaje.Replace("{1}", "s")
                End If
                If textoConError.Count > 0 Then
                    mensaje = mensaje & " (ID "
                    ' Each stored ID is read back as Long, so only numeric device IDs can be
                    ' listed here.
                    For Each txt As Long In textoConError
                        mensaje = mensaje & txt & ", "
                    Next
                    ' This strips the trailing ", " left by the loop. For example, "... (ID 3, 7,
                    ' " becomes "... (ID 3, 7", and then ")" closes it.
                    mensaje = Mid(mensaje, 1, mensaje.Length - 2)
                    mensaje = mensaje & ")"
                End If

                MsgBox(mensaje, MsgBoxStyle.Information, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.LecturasAgenteTrazador")

            Throw ex
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Lanza la ventana de espera para obtener la lectura para el mismo trazador que ha leído anteriormente el pedido y no los tres agentes
    ''' empleados por el método LecturasAgenteTrazador
    ''' </summary>
#Region "ObtenerLecturaAgenteTrazador"

    Public Sub ObtenerLecturaAgenteTrazador(ByVal iIDTrazador As Integer, ByVal sIDJob As String, ByRef listLecturas As List(Of ClassLibraryAlroza.EntidadesAlroza.clsLecturasTrazador))
        Dim ierror As Integer
        ' This enum variable goes to an Integer ByRef parameter. Visual Basic copies the result
        ' back into it after the call.
        Dim codigoOut As Enumeraciones.eErrores
        Dim listTrazadores As List(Of INFO_AGENTESTRAZADOR)
        Dim descripcion As String
        Dim mensaje As String
        Dim trazador As INFO_AGENTESTRAZADOR

        Try
            ierror = 0
            codigoOut = Enumeraciones.eErrores.enumOK
            ' Recupero la lista de trazadores del centro
            listTrazadores = New List(Of INFO_AGENTESTRAZADOR)
            ' Unlike LecturasAgenteTrazador, this method does not create the list, so listLecturas
            ' must not be Nothing. Clearing it in place also empties it for any other holder of
            ' the same list.
            listLecturas.RemoveRange(0, listLecturas.Count)
            listTrazadores = DAO.TrazadorDAO.getTrazadores()
            For Each trazador In listTrazadores
                ' Obtengo las lecturas del trazador
                If trazador.ID = iIDTrazador Then
                    descripcion = Resources.Strings.ventana_espera_lecturas_trazador
                    descripcion = descripcion.Replace("{0}", trazador.ID)
                    ' {1} receives the job, for example " (ID 42)" when sIDJob is "42".
                    descripcion = descripcion.Replace("{1}", " (ID " & sIDJob & ")")
                    AbrirVentanaEspera(
                        Enumeraciones.eServiciosVentanaEspera.enumLecturasAgenteTrazador, _
                            descripcion, _
                        codigoOut, _
                        , _
                        Nothing, _
                        Nothing, _
                        trazador, _
                        listLecturas, _
                         sIDJob)

                    ' Only enumEXCEPCION ends the method with an exception. Any other code lets
                    ' the loop go on with whatever readings the window returned.
                    If codigoOut = Enumeraciones.eErrores.enumEXCEPCION Then Throw New Excepciones.ExcepcionAgenteTrazador

                End If
            Next
            ' Compruebo si ha habido algún error

            If ierror > 0 Then

                mensaje = Resources.Strings.error_lecturas_agentes
                mensaje = mensaje.Replace("{0}", ierror.ToString.Trim)
                If ierror = 1 Then
                    mensaje = mensaje.Replace("{1}", "")
                Else
                    mensaje = mensaje.Replace("{1}", "s")
                End If
                MsgBox(mensaje, MsgBoxStyle.Information, Resources.Strings.alroza)
            End If
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.LecturasAgenteTrazador")

            Throw ex
        End Try
    End Sub

#End Region

#Region "LecturasJalmeNia"

    ''' <summary>
    ''' Asks the reading service for its readings through one wait window. listLecturas may be
    ''' Nothing, and in that case a new list is created first.
    ''' </summary>
    Public Sub LecturasJalmeNia(ByRef listLecturas As List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsLecturaJalmeNia))
        Dim ierror As Integer
        Dim codigoOut As Integer
        Dim descripcion As String
        Dim mensaje As String
        Dim textoConError As ArrayList

        Try
            ierror = 0
            ' Recupero la lista de lecturas del Aplicación CYLAREL Center
            If Not listLecturas Is Nothing Then
                listLecturas.RemoveRange(0, listLecturas.Count())
            Else
                listLecturas = New List(Of Cylarel.Midetec.Aplicacion.ValriRia.clsLecturaJalmeNia)
            End If
            textoConError = New ArrayList()
            descripcion = Resources.Strings.ventana_espera_recuperar_datos
            ' Arguments here are positional, so listLecturas lands in the 31st slot,
            ' oObjetoGenerico1. On return, Visual Basic converts whatever the window puts in
            ' OBJETO_GENERICO1 back to this list type and assigns it to listLecturas.
            AbrirVentanaEspera( _
                    Enumeraciones.eServiciosVentanaEspera.enumLecturasJalmeNia, _
                    descripcion, _
                    codigoOut, _
                    , _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    , _
                    Nothing, _
                    Nothing, _
                    Nothing, _
                    , , , Nothing, _
                    ,
                    ,
                    ,
                    Nothing,
                    Nothing,
                    False, _
                    Nothing, , , , , , Nothing, Nothing, listLecturas)

            ' Compruebo si se ha producido un error
            If codigoOut <> 0 Then
                ' There is only one call here, so the count is 0 or 1. Any non-zero return code
                ' shows a single generic warning.
                ierror = ierror + 1
            End If
            ' Compruebo si ha habido algún error
            If ierror > 0 Then
                mensaje = Resources.Strings.aviso_error_buscando_datos
                MsgBox(mensaje, MsgBoxStyle.Information, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.LecturasAgenteTrazador")

            Throw ex
        End Try
    End Sub

#End Region

#End Region

End Module
End Namespace
