Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Servicios

Namespace View.ProgressBar

''' <summary>
''' The work behind the wait window. It keeps what AbrirVentanaEspera hands over, runs the service
''' function that CodigoServicio names (an eServicios value) and keeps the results under the names
''' the window shows them by. Every result starts as the value handed in, because the caller takes
''' every one of them back. It holds no WPF type, so it also runs without the window.
''' </summary>
Public Class ServiciosVentanaEspera

    ''' <summary>
    ''' Set once in the constructor and read twice: Ejecutar selects on it, and for the FreeForm
    ''' range EjecutarFFS selects on it again. Log entries include it too, so a failure can be
    ''' traced to its code.
    ''' </summary>
    Private ReadOnly iCodigoServicio As Integer
    ''' <summary>
    ''' These are inputs only and are never handed back. sCodigoClienteSAP feeds the password
    ''' change, the temporary password (passed twice), the return delete and the case delete.
    ''' sID_job narrows the tracer readings.
    ''' </summary>
    Private ReadOnly sID_job, sCodigoClienteSAP, sClaveActual, sNuevaClave, sEAN11, sImagenAProcesar As String
    ''' <summary>
    ''' Read only by the order delete (ePedidosBorrar), which receives it together with
    ''' PEDIDO_CARGADO.
    ''' </summary>
    Private ReadOnly oLista As List(Of clsZLISTPEDIDOS)
    ' The worker thread does not take the caller's culture, and the services read texts and dates
    ' in it.
    Private ReadOnly oCultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' Field initializers run when the object is built, so both cultures are those of the thread
    ''' that calls New, not of the thread that later calls Ejecutar.
    ''' </summary>
    Private ReadOnly oCulturaIU As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentUICulture

    ' A code that runs no service leaves enumERROR.
    Public CODIGO_RETORNO As Integer = eErrores.enumERROR
    ''' <summary>
    ''' Remains empty unless a service writes an error text into it or Ejecutar's Catch stores the
    ''' exception message.
    ''' </summary>
    Public MENSAJE_ERROR As String = ""
    ''' <summary>
    ''' Both offer updates (eActualizacionOferta_conServicio and eActualizacionOferta_sinServicio)
    ''' pass this same field, one to Actualizar and the other to Actualizar3.
    ''' </summary>
    Public OFERTA_ACTUALIZADA As clsOferta
    Public MONTURAS_CARGADAS As clsMonturasLista
    Public TRAZADOR_CONECTADO As INFO_AGENTESTRAZADOR
    Public LISTA_LECTURAS_TRAZADOR As List(Of clsLecturasTrazador)
    Public RECETA_CARGADA As clsReceta
    Public LISTA_RECETAS_CARGADAS As clsRecetasLista
    Public PEDIDO_CARGADO As clsPedido
    Public FORMA_GUARDADA As clsForma
    Public PEDIDO_COMPARAR As clsPedido
    Public DATOS_COMPARACION As clsZES_OJO_INPUT
    ''' <summary>
    ''' Used as a flag by two unrelated codes: as the comparison flag for ePedidosComparar, and as
    ''' the pass-to-customers flag for eGuardaFavoritos.
    ''' </summary>
    Public ES_PRECALIBRADO As Boolean
    Public MONTURAS_SG_CARGADAS As clsListaZGAFAS
    Public EXISTENCIA As String
    Public IMAGEN_PROCESADA As String
    Public OTROS_DATOS As String
    Public CONSULTA_TABLA_FFS As clsConsultaTablasFFS
    ''' <summary>
    ''' Both generic objects change meaning with the code: favourites and sales area, a
    ''' clsDevolucion, a case, the pickup origin, or the two arguments of each GalleRen query. The
    ''' caller must fill them as the chosen branch expects.
    ''' </summary>
    Public OBJETO_GENERICO1 As Object
    Public OBJETO_GENERICO2 As Object
    ''' <summary>
    ''' Read only by eCorreo, which sends them to ServicioCorreo.EnvioCorreo as copy, subject and
    ''' body, in that order.
    ''' </summary>
    Private ReadOnly sCopiaCorreo, sAsuntoCorreo, sMensajeCorreo As String

    ''' <summary>
    ''' The arguments of AbrirVentanaEspera in its order, without the description. The mail
    ''' arguments serve code 7; imagenAProcesar (base64) serves code 70.
    ''' </summary>
    Public Sub New(ByVal CodigoServicio As Integer,
                   Optional ByVal Oferta As clsOferta = Nothing,
                   Optional ByVal Monturas As clsMonturasLista = Nothing,
                   Optional ByVal Trazador As INFO_AGENTESTRAZADOR = Nothing,
                   Optional ByVal LecturasTrazador As List(Of clsLecturasTrazador) = Nothing,
                   Optional ByVal ID_job As String = "",
                   Optional ByVal Receta As clsReceta = Nothing,
                   Optional ByVal ListaRecetas As clsRecetasLista = Nothing,
                   Optional ByVal Pedido As clsPedido = Nothing,
                   Optional ByVal CodigoClienteSAP As String = "",
                   Optional ByVal ClaveActual As String = "",
                   Optional ByVal NuevaClave As String = "",
                   Optional ByVal Forma As clsForma = Nothing,
                   Optional ByVal CopiaCorreo As String = "",
                   Optional ByVal AsuntoCorreo As String = "",
                   Optional ByVal MensajeCorreo As String = "",
                   Optional ByVal pedidoComparar As clsPedido = Nothing,
                   Optional ByVal datosComparacion As clsZES_OJO_INPUT = Nothing,
                   Optional ByVal precalibrado As Boolean = False,
                   Optional ByVal MonturasSegundaGafa As clsListaZGAFAS = Nothing,
                   Optional ByVal sEAN11 As String = "",
                   Optional ByVal sExistencia As String = "",
                   Optional ByVal imagenAProcesar As String = "",
                   Optional ByVal otrosDatos As String = "",
                   Optional ByVal imagenProcesada As String = "",
                   Optional ByVal oConsultaTablaFFS As clsConsultaTablasFFS = Nothing,
                   Optional ByVal oLista As List(Of clsZLISTPEDIDOS) = Nothing,
                   Optional ByVal oObjetoGenerico1 As Object = Nothing,
                   Optional ByVal oObjetoGenerico2 As Object = Nothing)
        iCodigoServicio = CodigoServicio
        sID_job = ID_job
        sCodigoClienteSAP = CodigoClienteSAP
        sClaveActual = ClaveActual
        sNuevaClave = NuevaClave
        ' Me. is required because the parameter of the same name hides the field; without it the
        ' parameter would simply be assigned to itself.
        Me.sEAN11 = sEAN11
        sImagenAProcesar = imagenAProcesar
        ' Same shadowing as sEAN11: the parameter oLista hides the field, so the field is reached
        ' through Me.
        Me.oLista = oLista
        ' The colons keep the three mail assignments on one line; each string defaults to empty
        ' when the argument is omitted.
        sCopiaCorreo = CopiaCorreo : sAsuntoCorreo = AsuntoCorreo : sMensajeCorreo = MensajeCorreo
        OFERTA_ACTUALIZADA = Oferta
        MONTURAS_CARGADAS = Monturas
        TRAZADOR_CONECTADO = Trazador
        LISTA_LECTURAS_TRAZADOR = LecturasTrazador
        RECETA_CARGADA = Receta
        LISTA_RECETAS_CARGADAS = ListaRecetas
        PEDIDO_CARGADO = Pedido
        FORMA_GUARDADA = Forma
        PEDIDO_COMPARAR = pedidoComparar
        DATOS_COMPARACION = datosComparacion
        ES_PRECALIBRADO = precalibrado
        MONTURAS_SG_CARGADAS = MonturasSegundaGafa
        EXISTENCIA = sExistencia
        IMAGEN_PROCESADA = imagenProcesada
        OTROS_DATOS = otrosDatos
        CONSULTA_TABLA_FFS = oConsultaTablaFFS
        OBJETO_GENERICO1 = oObjetoGenerico1
        OBJETO_GENERICO2 = oObjetoGenerico2
    End Sub

    ''' <summary>
    ''' Runs the service of the code and leaves its result in CODIGO_RETORNO: 0 is success. Codes 0,
    ''' 6 and 180 give the SAP code of the sign-in or password check when the service answered. An
    ''' exception is logged and gives enumEXCEPCION with its message.
    ''' </summary>
    Public Sub Ejecutar()
        ' One shared model instance. The login branches take the customer and password from it,
        ' and several branches work directly on its DatosConfig, AreaVenta or listaMisBiselados.
        Dim oModelo As Model.ModelLocator = Model.ModelLocator.GetInstance()
        ' Starts at 0, which CodigoSAP treats as no SAP code. It is handed to the sign-in, OFT
        ' sign-in and password calls, and CodigoSAP reads it after each one.
        Dim iCodigo As Integer = 0
        ' Both cultures are set before the Try, so every service in the Select, including the
        ' FreeForm ones, runs under the captured cultures.
        Threading.Thread.CurrentThread.CurrentCulture = oCultura
        Threading.Thread.CurrentThread.CurrentUICulture = oCulturaIU
        Try
            ' Each Case assigns CODIGO_RETORNO. Only Case Else leaves it at the enumERROR it was
            ' initialized with.
            Select Case iCodigoServicio
                Case eServicios.eLogin
                    ' Worked through CodigoSAP: Login returns enumERROR and iCodigo is 5, so
                    ' CODIGO_RETORNO is 5. Login returns enumOK and iCodigo is 0, so
                    ' CODIGO_RETORNO is 0.
                    CODIGO_RETORNO = CodigoSAP(ServicioClientes.Login(oModelo.Cliente.CLIENTE, oModelo.Cliente.PASSWORD, iCodigo, MENSAJE_ERROR), iCodigo)
                Case eServicios.eLoginOFT
                    CODIGO_RETORNO = CodigoSAP(ServicioClientes.LoginOFT(oModelo.Cliente.CLIENTE, oModelo.Cliente.PASSWORD, iCodigo, MENSAJE_ERROR, oModelo.Cliente.EsVALTELOR), iCodigo)
                Case eServicios.eCambioPassword
                    ' No MENSAJE_ERROR is passed here, so after a failed change it keeps whatever
                    ' text it held before.
                    CODIGO_RETORNO = CodigoSAP(ServicioClientes.CambioPassword(sCodigoClienteSAP, sClaveActual, sNuevaClave, iCodigo), iCodigo)
                Case eServicios.eClientesCrearPwdTemporal
                    ' This result does not go through CodigoSAP, so CODIGO_RETORNO is the
                    ' function's own code even when a SAP code was returned in iCodigo.
                    CODIGO_RETORNO = ServicioClientes.CreaPwdTemporal(sCodigoClienteSAP, "", sCodigoClienteSAP, "", iCodigo, MENSAJE_ERROR, "", OTROS_DATOS)
                Case eServicios.eListaClientes
                    CODIGO_RETORNO = ServicioClientes.getCustomerList(oModelo.Cliente.CLIENTE, oModelo.Cliente.LISTA, "", MENSAJE_ERROR)
                Case eServicios.eObtenerDatosClienteIntegrados
                    CODIGO_RETORNO = ServicioClientes.getDatosClienteIntegrados(oModelo.AreaVenta, oModelo.DatosConfig)
                Case eServicios.eConfiguracionGuardar
                    CODIGO_RETORNO = ServicioClientes.GuardarDatosConfiguracionCliente(oModelo.DatosConfig)
                Case eServicios.eGuardaMailMiBuzon
                    CODIGO_RETORNO = ServicioClientes.GuardarDatosMiBuzon(oModelo.DatosConfig)
                Case eServicios.eGuardarAceptarCondiciones
                    CODIGO_RETORNO = ServicioClientes.GuardarDatosAceptarCondiciones(oModelo.DatosConfig)
                Case eServicios.eGuardaFavoritos
                    ' The favourites come as the first generic object, the sales area as the second,
                    ' and precalibrado says whether they pass to the customers.
                    CODIGO_RETORNO = ServicioClientes.GuardarFavoritos(OBJETO_GENERICO2, OBJETO_GENERICO1, ES_PRECALIBRADO)
                Case eServicios.eDestinatarios
                    CODIGO_RETORNO = ServicioClientes.getDestinatarios(oModelo.AreaVenta)

                Case eServicios.eActualizacionOferta_conServicio
                    CODIGO_RETORNO = ServicioOferta.Actualizar(OFERTA_ACTUALIZADA)
                Case eServicios.eActualizacionOferta_sinServicio
                    CODIGO_RETORNO = ServicioOferta.Actualizar3(OFERTA_ACTUALIZADA)
                Case eServicios.eMonturas
                    CODIGO_RETORNO = ServicioOferta.RecuperarMonturas(MONTURAS_CARGADAS)
                Case eServicios.eMisBiselados
                    ' The result of this call lives in the model's shared listaMisBiselados, not
                    ' in a field of this class. CestaPedidosDobleClic checks that same list's
                    ' count before it triggers a load.
                    CODIGO_RETORNO = ServicioFormas.ObtenerListaFormas(oModelo.listaMisBiselados)
                Case eServicios.eMonturasSegundaGafa
                    CODIGO_RETORNO = ServicioSegundaGafa.RecuperarMonturasSegundaGafa(MONTURAS_SG_CARGADAS)
                Case eServicios.eComprobarDispSegundaGafa
                    ' EXISTENCIA is handed in together with the EAN and the signed-in customer.
                    ' Whatever it holds afterwards is what the caller reads back.
                    CODIGO_RETORNO = ServicioSegundaGafa.ComprobarDispSegundaGafa(EXISTENCIA, sEAN11, oModelo.Cliente)

                Case eServicios.ePedidos
                    CODIGO_RETORNO = ServicioPedidos.ObtenerListaPedidosInicial()
                Case eServicios.eCorreo
                    CODIGO_RETORNO = ServicioCorreo.EnvioCorreo(sCopiaCorreo, sAsuntoCorreo, sMensajeCorreo)
                Case eServicios.eRecetasBusqueda
                    CODIGO_RETORNO = ServicioRecetas.ObtenerListaRecetas()
                Case eServicios.ePedidosBusqueda
                    CODIGO_RETORNO = ServicioPedidos.ObtenerListaPedidosBusqueda()
                Case eServicios.ePedidosRecuperar
                    ' CargarReceta passes this code with a prescription and no order.
                    If PEDIDO_CARGADO Is Nothing Then
                        CODIGO_RETORNO = ServicioRecetas.RecuperarReceta(RECETA_CARGADA)
                    Else
                        CODIGO_RETORNO = ServicioPedidos.RecuperarPedido(PEDIDO_CARGADO)
                    End If
                Case eServicios.ePedidosComparar
                    ' A comparison uses four fields: both orders, the eye data in
                    ' DATOS_COMPARACION and the flag in ES_PRECALIBRADO. The caller must set all
                    ' of them before calling Ejecutar.
                    CODIGO_RETORNO = ServicioPedidos.CompararPedidos(PEDIDO_CARGADO, PEDIDO_COMPARAR, DATOS_COMPARACION, ES_PRECALIBRADO)
                Case eServicios.ePedidosBorrar
                    CODIGO_RETORNO = ServicioPedidos.BorrarPedido(PEDIDO_CARGADO, oLista, MENSAJE_ERROR)
                Case eServicios.ePedidosConsultaAnulabilidad
                    CODIGO_RETORNO = ServicioPedidos.ConsultaAnulabilidadPedido(PEDIDO_CARGADO, New clsPedidosLista)
                Case eServicios.ePedidosSolicitarRecogida
                    ' The type comes in otrosDatos, the origin in the first generic object and who
                    ' is picked up from in the second (empty for the signed-in customer).
                    CODIGO_RETORNO = ServicioPedidos.SolicitarRecogida(OTROS_DATOS, MENSAJE_ERROR, "" & OBJETO_GENERICO1, "" & OBJETO_GENERICO2)
                Case eServicios.eDevolucionesCrear
                    ' The assignment converts late-bound. A generic object that is not a
                    ' clsDevolucion, or is Nothing, fails inside the With; the Catch then gives
                    ' enumEXCEPCION with the exception message.
                    Dim oDevolucion As clsDevolucion = OBJETO_GENERICO1
                    With oDevolucion
                        CODIGO_RETORNO = ServicioPedidos.CrearDevolucion(.CLIENTE, .NUMPEDIDO, .LENTES, .MOTIVO, .OBSERVACIONES, .PEDIRRECOGIDA, .FECHACLIENTE, .OFERTADEVOLUCION, MENSAJE_ERROR, .MENSAJEERROR)
                    End With
                Case eServicios.eDevolucionesBuscar
                    CODIGO_RETORNO = ServicioPedidos.ObtenerListaDevolucionesBusqueda()
                Case eServicios.eDevolucionesBorrar
                    ' The delete reports two texts, and MENSAJE_ERROR has priority. For example,
                    ' if MENSAJE_ERROR comes back empty and sError holds text, the caller sees
                    ' sError; if both hold text, sError is dropped.
                    Dim sError As String = ""
                    CODIGO_RETORNO = ServicioPedidos.BorrarDevolucion(sCodigoClienteSAP, OTROS_DATOS, MENSAJE_ERROR, sError)
                    If String.IsNullOrEmpty(MENSAJE_ERROR) Then MENSAJE_ERROR = sError
                Case eServicios.eCasosBusqueda
                    ' The two case searches differ only in the second argument, "O" here and "F"
                    ' for eCasosBusquedaOFT; the search criteria come in the first generic object.
                    CODIGO_RETORNO = ServicioPedidos.ObtenerListaCasos(OBJETO_GENERICO1, "O", OTROS_DATOS)
                Case eServicios.eCasosBusquedaOFT
                    CODIGO_RETORNO = ServicioPedidos.ObtenerListaCasos(OBJETO_GENERICO1, "F", OTROS_DATOS)
                Case eServicios.eCasosBorrar
                    ' The caller reads the service's text back from the second generic object.
                    CODIGO_RETORNO = ServicioPedidos.BorrarCaso(sCodigoClienteSAP, OBJETO_GENERICO1, MENSAJE_ERROR)
                    OBJETO_GENERICO2 = MENSAJE_ERROR

                Case eServicios.eRecetasBorrado
                    CODIGO_RETORNO = ServicioRecetas.BorrarRecetas(LISTA_RECETAS_CARGADAS)
                Case eServicios.eRecetasSalvar
                    CODIGO_RETORNO = ServicioRecetas.GuardarReceta(RECETA_CARGADA)
                Case eServicios.eRecetasEnvio
                    CODIGO_RETORNO = ServicioRecetas.EnviarRecetas(LISTA_RECETAS_CARGADAS)
                Case eServicios.eFormasGuardar
                    CODIGO_RETORNO = ServicioFormas.GuardarForma(FORMA_GUARDADA, MENSAJE_ERROR)
                Case eServicios.eFormasBorrar
                    CODIGO_RETORNO = ServicioFormas.BorrarForma(FORMA_GUARDADA, MENSAJE_ERROR)
                Case eServicios.eGetFormaFromImagen
                    ' The shape's XML comes back in OTROS_DATOS and the image, gzip'd, in IMAGEN_PROCESADA.
                    CODIGO_RETORNO = ServicioZaldaNix.GetFormaFromImagen(sImagenAProcesar, OTROS_DATOS, IMAGEN_PROCESADA)

                Case eServicios.eVerificaConexionTrazador
                    CODIGO_RETORNO = ServicioAgenteTrazador.VerificarConexion(TRAZADOR_CONECTADO)
                ' Both codes reach the same call. Which readings come back depends only on whether
                ' sID_job is filled.
                Case eServicios.eLecturasTrazador, eServicios.eObtenerJobTrazador
                    ' With a job only that reading is asked for, without one every reading.
                    CODIGO_RETORNO = ServicioAgenteTrazador.LeerFormasTrazador(TRAZADOR_CONECTADO, LISTA_LECTURAS_TRAZADOR, sID_job)
                Case eServicios.eLecturasJalmeNia
                    CODIGO_RETORNO = ServicioAgenteTrazador.LeerDatosJalmeNia(OBJETO_GENERICO1)

                ' Every GalleRen query takes the two generic objects in the same order, the first
                ' before the second, so the caller fills them as the chosen query expects.
                Case eServicios.eGalleRenBuscarFacturas
                    CODIGO_RETORNO = ServicioGalleRen.ObtenerListaFacturas(OBJETO_GENERICO1, OBJETO_GENERICO2)
                Case eServicios.eGalleRenCalcularConsumo
                    CODIGO_RETORNO = ServicioGalleRen.CalcularConsumo(OBJETO_GENERICO1, OBJETO_GENERICO2)
                Case eServicios.eGalleRenBuscarEstadisticas
                    CODIGO_RETORNO = ServicioGalleRen.BuscarEstadisticas(OBJETO_GENERICO1, OBJETO_GENERICO2)
                Case eServicios.eGalleRenBuscarEstadisticasServicio
                    CODIGO_RETORNO = ServicioGalleRen.BuscarEstadisticasServicio(OBJETO_GENERICO1, OBJETO_GENERICO2)
                Case eServicios.eGalleRenBuscarEstadisticasConsumo
                    CODIGO_RETORNO = ServicioGalleRen.BuscarEstadisticasConsumo(OBJETO_GENERICO1, OBJETO_GENERICO2)
                Case eServicios.eGalleRenBuscarDetallesPuntosBonos
                    CODIGO_RETORNO = ServicioGalleRen.BuscarDetallesPuntosBonos(OBJETO_GENERICO1, OBJETO_GENERICO2)

                ' A range Case: every eServicios value numerically between these two goes to
                ' EjecutarFFS. A new FreeForm code must therefore sit inside this range of the
                ' enum, and an in-range code that EjecutarFFS does not list is only logged there.
                Case eServicios.eDescargaTablaProductos To eServicios.eConsultaCredito
                    EjecutarFFS(oModelo.Cliente.CLIENTE)

                ' The code is logged together with a fixed text. CODIGO_RETORNO keeps enumERROR
                ' and MENSAJE_ERROR stays as it was.
                Case Else
                    LogAlroza.EscribirEventLog("Código sin servicio: " & iCodigoServicio, "ServiciosVentanaEspera.Ejecutar")
            End Select
        Catch ex As Exception
            ' The source name carries the code, so the log shows which service failed; the full
            ' exception text goes in as the entry's body.
            LogAlroza.EscribirEventLog(ex.ToString, "ServiciosVentanaEspera.Ejecutar:" & iCodigoServicio)
            MENSAJE_ERROR = ex.Message
            ' The message is stored first and the code after, so a caller that sees enumEXCEPCION
            ' always finds a reason in MENSAJE_ERROR.
            CODIGO_RETORNO = eErrores.enumEXCEPCION
        End Try
    End Sub

    ''' <summary>
    ''' The SAP code when the service answered, the function's own code (407 proxy, 403
    ''' certificates, exception) when it did not.
    ''' </summary>
    Private Shared Function CodigoSAP(ByVal eResultado As eErrores, ByVal iCodigoSAP As Integer) As Integer
        ' Worked cases: enumOK with 0 returns 0. enumERROR with 12 returns 12. enumERROR with 0
        ' returns enumERROR. Any other result, such as the proxy or certificate codes, returns
        ' itself whatever SAP code came back.
        If eResultado = eErrores.enumOK OrElse (eResultado = eErrores.enumERROR AndAlso iCodigoSAP <> 0) Then
            Return iCodigoSAP
        End If
        Return eResultado
    End Function

    ''' <summary>
    ''' The workshop tables of the FreeForm service: a query leaves its table in oDataTable or
    ''' oDataSet of CONSULTA_TABLA_FFS, a save sends oDataTable. CODIGO_RETORNO takes the service's
    ''' code.
    ''' </summary>
    Private Sub EjecutarFFS(ByVal sUsuario As String)
        ' A new proxy is built on each call, and its URL is read again from AppSettings each time.
        Dim oWS As New WSAlrozaFFSR.ServiceAlrozaFFS
        ' Every listed FreeForm code reads or writes c, so the caller must provide
        ' CONSULTA_TABLA_FFS. If it is Nothing, the NullReferenceException reaches Ejecutar's
        ' Catch and gives enumEXCEPCION.
        Dim c As clsConsultaTablasFFS = CONSULTA_TABLA_FFS
        ' Starting at enumERROR means a code not handled below ends with CODIGO_RETORNO =
        ' enumERROR once it is copied over at the end.
        Dim iCodigo As Integer = eErrores.enumERROR
        ' Passed still empty to ConsultaConfig; only the bases query fills it, with the serialized
        ' order.
        Dim sSerializado As String = ""
        oWS.Url = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceFreeFormSolutions")
        Select Case iCodigoServicio
            Case eServicios.eDescargaTablaProductos
                c.oDataSet = oWS.ConsultaListaProductos(iCodigo, MENSAJE_ERROR, sUsuario)
            Case eServicios.eDescargaTablaOMAS
                c.oDataSet = oWS.ConsultaListaOmas(iCodigo, MENSAJE_ERROR, sUsuario, c.FECHA_DESDE, c.FECHA_HASTA, c.sJOB, c.sProducto)
            Case eServicios.eDescargaOMA
                ' Val turns the text job id into a number. Text with no leading digits gives 0,
                ' and "12AB" gives 12.
                c.sCadena = oWS.ConsultaOMA(iCodigo, MENSAJE_ERROR, sUsuario, Val(c.sID_JOB), c.sJOB, c.bOMAIN)
            Case eServicios.eDescargaTablaPeticiones
                c.oDataSet = oWS.ConsultaListaPeticiones(iCodigo, MENSAJE_ERROR, sUsuario, c.FECHA_DESDE, c.FECHA_HASTA, c.sJOB, c.sProducto)
            Case eServicios.eDescargaTablaAnillas
                c.oDataTable = oWS.ConsultaAnillas(iCodigo, MENSAJE_ERROR, sUsuario, c.bConPrisma)
            Case eServicios.eDescargaTablaMarcasLaser
                c.oDataTable = oWS.ConsultaMarcasLaser(iCodigo, MENSAJE_ERROR, sUsuario, c.sProducto)
            Case eServicios.eDescargaTablaMacrosTalla, eServicios.eConsultaMacrosTalla
                c.oDataTable = oWS.ConsultaMacros(iCodigo, MENSAJE_ERROR, sUsuario, c.sProducto)
            Case eServicios.eDescargaTablaEspesores
                c.oDataTable = oWS.ConsultaRestriccionesEspesores(iCodigo, MENSAJE_ERROR, sUsuario)
            Case eServicios.eDescargaTablaEspesoresBorde
                c.oDataTable = oWS.ConsultaRestriccionesEspesoresBorde(iCodigo, MENSAJE_ERROR, sUsuario)
            Case eServicios.eDescargaConfiguracion
                c.sCadena = oWS.ConsultaConfig(iCodigo, MENSAJE_ERROR, sUsuario, sSerializado)
            Case eServicios.eDescargaTablaSemiterminados
                c.oDataTable = oWS.ConsultaListaSemiterminados(iCodigo, MENSAJE_ERROR, sUsuario, c.iIDFamilia, c.iIDFabricante, c.FechaModificacion)
            ' A FECHA_DESDE that IsDate rejects is sent as Date.MinValue instead of causing a
            ' conversion failure.
            Case eServicios.eDescargaTablaSTFamilia
                ' FECHA_DESDE holds the families' last change and FechaModificacion the
                ' manufacturers'.
                c.oDataSet = oWS.ConsultaListaFamiliasST(iCodigo, MENSAJE_ERROR, sUsuario, If(IsDate(c.FECHA_DESDE), CDate(c.FECHA_DESDE), Date.MinValue), c.FechaModificacion)
            Case eServicios.eDescargaTablaConfiguracionPantallas
                c.oDataTable = oWS.ConsultaTablaConfiguracionPantallas(iCodigo, MENSAJE_ERROR, sUsuario)
            ' The save codes send c's table or text and return no data. Their outcome arrives only
            ' through iCodigo and MENSAJE_ERROR.
            Case eServicios.eGuardaDatosAnillas
                oWS.ActualizaAnillas(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable, c.bConPrisma)
            Case eServicios.eGuardaDatosMacros
                oWS.ActualizaMacros(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosSemiterminados
                oWS.ActualizaST(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosLaser
                oWS.ActualizaMarcasLaser(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosEspesores
                oWS.ActualizaEspesores(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosEspesoresBorde
                oWS.ActualizaEspesoresBorde(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosSTFamilia
                oWS.ActualizaFamiliaST(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosSTFabricante
                oWS.ActualizaFabricanteST(iCodigo, MENSAJE_ERROR, sUsuario, c.oDataTable)
            Case eServicios.eGuardaDatosOMAPersonalizada
                oWS.ActualizaOMAPersonalizada(iCodigo, MENSAJE_ERROR, sUsuario, c.sCadena)
            Case eServicios.eConsultaBasesFFS
                ' The order goes serialized; the bases come back as a table, which callers read
                ' even when empty.
                Dim dtBases As New DataTable("Bases")
                Dim dtBlankRange As New DataTable("BlankRange")
                ' PEDIDO_CARGADO must hold the order, because it is the only data the bases
                ' calculation receives from this class.
                sSerializado = Utilidades.SerializaObjeto(PEDIDO_CARGADO)
                oWS.AlrozaCalculoBases(iCodigo, MENSAJE_ERROR, sUsuario, sSerializado, dtBases, dtBlankRange)
                ' If() falls back to a fresh empty table only when dtBases is Nothing after the
                ' call. dtBlankRange is not passed on.
                c.oDataTable = If(dtBases, New DataTable)
            Case eServicios.eConsultaCredito
                c.oDataSet = oWS.ConsultaCredito(iCodigo, MENSAJE_ERROR, sUsuario, False)
            Case Else
                LogAlroza.EscribirEventLog("Código sin servicio: " & iCodigoServicio, "ServiciosVentanaEspera.EjecutarFFS")
        End Select
        ' This runs for every code, including the unhandled ones, so the FreeForm result always
        ' replaces CODIGO_RETORNO. No CodigoSAP mapping is applied.
        CODIGO_RETORNO = iCodigo
    End Sub

End Class

End Namespace
