' Opens the local database, brings its schema up to date and loads the customer's startup data
' into the shared model. The backend is chosen from the BaseDatosLocal setting. An existing
' database then gets missing tables, columns and indexes, while a missing one is created when the
' caller allows it. After that the data load runs in order: integrated customer data through a
' wait window, the avatar file, background threads, banner positions, pop-up news, recipients,
' optional frames and bevels, and the offer date. It may end by starting the offer timer. Any
' exception is logged and rethrown.
Imports System.Configuration
Imports System.Threading
Imports System.Linq
Imports System.Xml.Serialization
Imports System.Security
Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.IO.IsolatedStorage
Imports Cylarel.Midetec.Aplicacion.DAO

Namespace Modulos


    Partial Module Utilidades

        ''' <summary>
        ''' Returns False only when the database is missing and PermitirCrearBD is False, and in
        ''' that case nothing is loaded. Otherwise it returns True or throws. With PermitirCrearBD
        ''' True, a missing database is created through CrearBD and no migration runs.
        ''' </summary>
        Public Function IniciamosAplicacion(ByVal PermitirCrearBD As Boolean) As Boolean

            ' Starts as OK and is handed to AbrirVentanaEspera. Frames and bevels are loaded
            ' further down only if it still equals OK. When the integrated-data block is skipped,
            ' nothing else touches it, so it stays OK.
            Dim exStatus As Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET = Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK


            Dim devstatus As String = ""
            Dim blnRes As Boolean = True

            Try


                ' Only the value "SQLite" selects a backend. Any other value, including a missing
                ' key, goes to Case Else.
                Dim BaseDatosLocal As String = ConfigurationManager.AppSettings("BaseDatosLocal")
                Select Case BaseDatosLocal
                    Case "SQLite"
                        BBDD = New Cylarel.Midetec.Aplicacion.Model.clsSQLite(model.Cliente.CLIENTE)
                    Case Else
                        ' The resource message is logged here, then the thrown ExcepcionBaseDatos
                        ' is logged a second time by the outer Catch and rethrown to the caller.
                        LogAlroza.EscribirEventLog(Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.IniciamosAplicacion")
                        Throw New Excepciones.ExcepcionBaseDatos
                End Select
                ' Or evaluates both operands, so ExisteBD is called here and again on the next
                ' test. The database is either migrated or created, never both.
                If BBDD.ExisteBD Or PermitirCrearBD Then
                    'VALIDACIONES
                    'CONTROL DE TABLAS CREADAS
                    If BBDD.ExisteBD Then
                        ' Permissions are granted before the first connection is opened.
                        BBDD.DaPermisosABDD()
                        BBDD.Conectar()
                        ' If this table is missing, the connection is reopened only when closed,
                        ' the table is created, and the connection is closed again. The same steps
                        ' repeat for REGISTRO_USOS. REGISTRO_USOS must exist before the column
                        ' checks further down add fields to it.
                        If MirarSiExisteTabla("REGISTRO_AVISOS") = False Then
                            If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                            BBDD.Crear_REGISTRO_AVISOS()
                            BBDD.cerrar()
                        End If
                        If MirarSiExisteTabla("REGISTRO_USOS") = False Then
                            If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                            BBDD.Crear_REGISTRO_USOS()
                            BBDD.cerrar()
                        End If


                        Dim bActualizaBBDDWindows As Boolean = False
                        ' Each check adds a column only when it is absent, so an older database is
                        ' upgraded in place and a current one is left unchanged. Running startup
                        ' again is harmless. The third argument is the default value, here empty.
                        If (Not MirarSiExisteCampo("INFO_ALROZA", "USUARIOPROXY")) Then
                            AnadeCampos("INFO_ALROZA", "USUARIOPROXY", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("INFO_ALROZA", "PWDPROXY")) Then
                            AnadeCampos("INFO_ALROZA", "PWDPROXY", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        ' The proxy credentials are written only after USUARIOPROXY and PWDPROXY
                        ' are known to exist, so this must stay below the two column checks.
                        If model.bGuardarCredenciales = True Then
                            ConfiguracionDAO.updateUsuarioProxy(model.sUsuarioProxy)
                            ConfiguracionDAO.updatePwdProxy(model.sPasswordProxy)
                        End If

                        If (Not MirarSiExisteCampo("OFT_LENDAT", "POSICION_USO")) Then
                            AnadeCampos("OFT_LENDAT", "POSICION_USO", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("OFT_LENTES", "ZCOD_LEN")) Then
                            AnadeCampos("OFT_LENTES", "ZCOD_LEN", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        If Not MirarSiExisteCampo("INFO_ALROZA", "SOLOFAVORITOS") Then
                            AnadeCampos("INFO_ALROZA", "SOLOFAVORITOS", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        If Not MirarSiExisteCampo("INFO_ALROZA", "VERGUIAPROMOCIONES") Then
                            ' Unlike most added columns, the two promotion-guide flags default to
                            ' "S", so existing rows get that value instead of empty text.
                            AnadeCampos("INFO_ALROZA", "VERGUIAPROMOCIONES", "S", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If Not MirarSiExisteCampo("INFO_ALROZA", "ESPRIMERAVEZGUIAPROMOCIONES") Then
                            AnadeCampos("INFO_ALROZA", "ESPRIMERAVEZGUIAPROMOCIONES", "S", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        If Not MirarSiExisteCampo("INFO_ALROZA", "PEDIDORAPIDO") Then
                            ' PEDIDORAPIDO defaults to "C" for existing rows.
                            AnadeCampos("INFO_ALROZA", "PEDIDORAPIDO", "C", "TEXT")
                            bActualizaBBDDWindows = True
                        End If


                        ' These columns extend REGISTRO_USOS, which was created above if it was
                        ' missing. A table created there still goes through every check, and a
                        ' column is added only where it is absent.
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "CLIENTE")) Then
                            AnadeCampos("REGISTRO_USOS", "CLIENTE", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "ORGANIZACION")) Then
                            AnadeCampos("REGISTRO_USOS", "ORGANIZACION", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "VERSION_WINDOWS")) Then
                            AnadeCampos("REGISTRO_USOS", "VERSION_WINDOWS", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "VERSION_ALROZA")) Then
                            AnadeCampos("REGISTRO_USOS", "VERSION_ALROZA", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "FECHA_OFERTA")) Then
                            AnadeCampos("REGISTRO_USOS", "FECHA_OFERTA", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        ' FECHA_INICIO and FECHA_FIN are the only columns added here as DATETIME;
                        ' all the others are TEXT.
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "FECHA_INICIO")) Then
                            AnadeCampos("REGISTRO_USOS", "FECHA_INICIO", "", "DATETIME")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "FECHA_FIN")) Then
                            AnadeCampos("REGISTRO_USOS", "FECHA_FIN", "", "DATETIME")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "RESULTADO_ERROR")) Then
                            AnadeCampos("REGISTRO_USOS", "RESULTADO_ERROR", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "MENSAJE_ERROR")) Then
                            AnadeCampos("REGISTRO_USOS", "MENSAJE_ERROR", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "TRAZAS_ERROR")) Then
                            AnadeCampos("REGISTRO_USOS", "TRAZAS_ERROR", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "PANTALLA")) Then
                            AnadeCampos("REGISTRO_USOS", "PANTALLA", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "MAC")) Then
                            AnadeCampos("REGISTRO_USOS", "MAC", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        ' The six numbered columns are checked one by one, so a database missing
                        ' only some of them, for example C_VAR_4 and C_VAR_5, gets just those two.
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_0")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_0", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_1")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_1", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_2")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_2", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_3")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_3", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_4")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_4", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If
                        If (Not MirarSiExisteCampo("REGISTRO_USOS", "C_VAR_5")) Then
                            AnadeCampos("REGISTRO_USOS", "C_VAR_5", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        If Not MirarSiExisteCampo("REGISTRO_USOS", "TOKEN_REGISTRO") Then
                            AnadeCampos("REGISTRO_USOS", "TOKEN_REGISTRO", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        ' This column is added to OFT_LENTES in every mode. The RAW_MATERIAL table
                        ' below is created only in ALROZAFFS mode.
                        If (Not MirarSiExisteCampo("OFT_LENTES", "RAWMATERIAL")) Then
                            AnadeCampos("OFT_LENTES", "RAWMATERIAL", "", "TEXT")
                            bActualizaBBDDWindows = True
                        End If

                        ' These tables are created only in ALROZAFFS mode. Unlike the tables
                        ' above, the connection is not closed after each one.
                        If model.Mode = "ALROZAFFS" Then
                            If Not MirarSiExisteTabla("RAW_MATERIAL") Then
                                If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                                BBDD.Crear_RAWMATERIAL()
                            End If

                            If Not MirarSiExisteTabla("SEMITERMINADOS") Then
                                If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                                BBDD.Crear_SEMITERMINADOS()
                            End If

                            If Not MirarSiExisteTabla("ST_FAMILIAS") Then
                                If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                                BBDD.Crear_ST_FAMILIAS()
                            End If
                            If Not MirarSiExisteTabla("ST_FABRICANTE") Then
                                If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                                BBDD.Crear_ST_FABRICANTE()
                            End If
                            If Not MirarSiExisteTabla("IndiceNormalizado") Then
                                If BBDD.Conexion.state = ConnectionState.Closed Then BBDD.conectar()
                                BBDD.Crear_IndiceNormalizado()
                            End If
                        End If

                        ' A connection is opened explicitly before the indexes are built. A
                        ' failure is logged under its own label here and logged again by the outer
                        ' Catch.
                        Try
                            BBDD.conectar()

                        Catch ex As Exception
                            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades, anadecampos")
                            Throw ex
                        End Try

                        ' Indexes are built only for an existing database. The CrearBD branch does
                        ' not call this.
                        CreaTodosIndices(BBDD)
                    Else
                        ' A new database is created directly, without any of the table or column
                        ' checks above.
                        BBDD.CrearBD()

                    End If
                    ' Both branches reach this close, so the data load below starts with the
                    ' connection closed.
                    BBDD.cerrar()

                    'carga de datos

                    model.AreaVenta.CLIENTE = model.Cliente.CLIENTE
                    ' The news lists and the pop-up item are reset before data is loaded, so a
                    ' repeated start does not keep items from a previous run.
                    With model.AreaVenta
                        .listNOTICIAS.Clear()
                        .listTEXTONOTICIAS.Clear()
                        .noticiaEmergente = Nothing
                    End With
                    ' CUSTOMERNO is set from the customer here and again after the status check
                    ' below.
                    model.DatosConfig.CUSTOMERNO = model.Cliente.CLIENTE

                    ' When bParamEsCylarelMediCareOFT is True, this whole block is skipped: no
                    ' configuration load, no avatar, no background threads, and the banner
                    ' positions are not set.
                    If model.bParamEsCylarelMediCareOFT = False Then
                        LogAlroza.EscribirEventLog("Inici datos Integrados", "")
                        ' VB array bounds are inclusive, so this is a two-byte placeholder avatar
                        ' assigned before the integrated data is fetched.
                        Dim bAvatar(1) As Byte
                        model.AreaVenta.datosCliente.AVATAR() = bAvatar
                        ' Runs the eObtenerDatosClienteIntegrados service behind a wait window
                        ' titled with the configuration message. exStatus and devstatus are the
                        ' only variables passed in, and every other argument is empty or Nothing.
                        Utilidades.AbrirVentanaEspera(eServicios.eObtenerDatosClienteIntegrados, Resources.Strings.ventana_espera_configuracion, exStatus, devstatus, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

                        LogAlroza.EscribirEventLog("Fi datos Integrados", "")

                        LogAlroza.EscribirEventLog("Inici busca avatar", "")
                        ' The buffer starts with one byte and is filled by BuscaAvatar from the
                        ' manager's name. A result shorter than ten bytes is not written below.
                        Dim AVATAR(0) As Byte
                        Utilidades.BuscaAvatar(model.AreaVenta.datosCliente.SU_GESTOR.NOMBRE, AVATAR)
                        Try
                            If AVATAR.Length >= 10 Then

                                ' Example: customer 12345 gives
                                ' "<FolderAlroza()>\avatar12345.png". An existing file is
                                ' overwritten, and any write error is ignored so startup goes on.
                                Dim URLBanerActual As String = FolderAlroza() & "\avatar" & model.AreaVenta.datosCliente.CLIENTE & ".png"

                                System.IO.File.WriteAllBytes(URLBanerActual, AVATAR)

                            End If
                        Catch ex As Exception

                        End Try

                        LogAlroza.EscribirEventLog("Fi busca avatar", "")

                        ' LINKPROMO_1 starts as a copy of LINKPROMO, and the logged values record
                        ' the banner links as loaded.
                        model.AreaVenta.LINKPROMO_1 = model.AreaVenta.LINKPROMO
                        LogAlroza.EscribirEventLog("URL BANNER INICIAL LINKPROMO:" & model.AreaVenta.LINKPROMO, "")
                        LogAlroza.EscribirEventLog("URL BANNER INICIAL LINKPROMO_1:" & model.AreaVenta.LINKPROMO_1, "")
                        LogAlroza.EscribirEventLog("URL BANNER INICIAL LINKPROMO2:" & model.AreaVenta.LINKPROMO2, "")
                        LogAlroza.EscribirEventLog("URL BANNER INICIAL LINKPROMO3:" & model.AreaVenta.LINKPROMO3, "")
                        LogAlroza.EscribirEventLog("URL BANNER INICIAL LINKPROMO4:" & model.AreaVenta.LINKPROMO4, "")

                        ' Declared outside the Try so that the Join further down can reach it. It
                        ' stays Nothing if the thread could not be created, and the Join is then
                        ' skipped.
                        Dim nuevo As Thread = Nothing
                        Try
                            Try
                                ' The bonus-list thread is joined below before its list is read.
                                ' The other threads are started and never joined, so this method
                                ' returns while they may still be running. By default they are
                                ' foreground threads and keep the process alive until they finish.
                                nuevo = New Thread(AddressOf Utilidades.BuscaListaBonosCLi)
                                nuevo.Start()
                            Catch exTh As Exception

                            End Try

                        Catch ex As Exception
                            LogAlroza.EscribirEventLog("Error thread buscando BuscaListaBonosCLi", "")

                        End Try
                        LogAlroza.EscribirEventLog("Utilidades. Descarrega llista promos", "")
                        Try
                            Dim threadGuia As New Thread(AddressOf Utilidades.DescarregaLlistaPromos)
                            threadGuia.Start()
                        Catch ex As Exception

                        End Try
                        ' The banner positions are preset to 999 before the bonus list is read. If
                        ' reading a setting or the list count throws below, that position keeps
                        ' 999.
                        model.BanerMostradoInicio = 999
                        model.BanerMostradoConfiguracion = 999
                        model.BanerMostradodatosbasicos1 = 999
                        model.BanerMostradodatosbasicos2 = 999
                        model.BanerMostradodatosbasicos3 = 999
                        model.BanerMostradoPaso2 = 999
                        ' Waits for BuscaListaBonosCLi to finish so that ListaBonosCli.Count
                        ' reflects the loaded list. If ListaBonosCli is Nothing, each Count below
                        ' throws and is swallowed.
                        If nuevo IsNot Nothing AndAlso nuevo.IsAlive Then nuevo.Join()

                        Try
                            ' Prefixing "0" makes a missing key read as 0 through Val. A setting
                            ' of "7" with 5 bonuses gives Min(7, 5) = 5. A setting of "-2" becomes
                            ' "0-2", which Val reads as 0, so the position is never negative.
                            model.BanerMostradoInicio = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerInicio")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        Try
                            model.BanerMostradoConfiguracion = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerConfiguracion")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        Try
                            model.BanerMostradodatosbasicos1 = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerBasico1")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        Try
                            model.BanerMostradodatosbasicos2 = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerBasico2")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        Try
                            model.BanerMostradodatosbasicos3 = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerBasico3")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        Try
                            model.BanerMostradoPaso2 = Math.Min(Val("0" & ConfigurationManager.AppSettings("UltimoBannerPaso2")), model.ListaBonosCli.Count)
                        Catch ex As Exception

                        End Try
                        LogAlroza.EscribirEventLog("Utilidades. CargaDescripcionFavoritos", "")
                        Try
                            ' The favourites and non-favourites loaders are started but not
                            ' joined, so they may still be running when this method returns.
                            Dim threadProd As New Thread(AddressOf Utilidades.CargaDescripcionFavoritos)
                            threadProd.Start()

                        Catch ex As Exception

                        End Try
                        LogAlroza.EscribirEventLog("Utilidades. CargaProductosNoFavoritos", "")
                        Try
                            Dim threadProdNoFav As New Thread(AddressOf Utilidades.CargaProductosNoFavoritos)
                            threadProdNoFav.Start()

                        Catch ex As Exception

                        End Try
                    End If

                    ' Runs whatever the MediCare flags are set to, after noticiaEmergente was
                    ' reset to Nothing above.
                    BuscaNoticiaEmergente()

                    If model.Mode = "ALROZAFFS" Then
                        ' In ALROZAFFS mode an empty email shows a message box and is replaced by
                        ' fixed text, so later code never sees an empty value.
                        If String.IsNullOrEmpty(model.DatosConfig.DIRECCIONCONTACTO.E_MAIL) Then
                            MsgBox("NO se ha cargado el email en la configuración.")
                            model.DatosConfig.DIRECCIONCONTACTO.E_MAIL = "email_por_defecto"
                        End If
                    End If

                    With model.AreaVenta
                        ' ListaOrdenada is assigned the same list object as listDESTINATARIOS, so
                        ' SetValorPrompt changes that list directly. The property then ends up
                        ' holding the same object. An empty list is left as it is.
                        If .listDESTINATARIOS.Count > 0 Then
                            Dim ListaOrdenada As New List(Of ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA)
                            ListaOrdenada = .listDESTINATARIOS
                            SetValorPrompt(ListaOrdenada, Resources.Strings.selecciona)
                            .listDESTINATARIOS = New List(Of ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA)
                            .listDESTINATARIOS = ListaOrdenada
                        End If
                    End With

                    If exStatus = Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK Then


                        model.DatosConfig.CUSTOMERNO = model.Cliente.CLIENTE
                        If exStatus = Enumeraciones.eRetBAPI_CUSTOMER_CHECKPASS_INET.rBAPICheckPass_OK Then
                            ' Each optional load runs only when its setting is exactly "SI". A
                            ' missing key skips it.
                            If ConfigurationManager.AppSettings("ObtenerMonturasInicio") = "SI" Then
                                obtenerMonturas()
                            End If
                            If ConfigurationManager.AppSettings("ObtenerMisBiseladosInicio") = "SI" Then
                                obtenerMisBiselados()
                            End If
                            ' In VB a missing key compares as an empty string, so it also counts
                            ' as non-production. For example, "PRUEBAS" gives VersionTrabajo " -
                            ' PRUEBAS", and a missing key gives " - ".
                            If ConfigurationManager.AppSettings("EntornoAppConfig") <> "PRODUCCION" Then
                                model.VersionTrabajo = " - " & ConfigurationManager.AppSettings("EntornoAppConfig")
                            End If
                        End If

                    End If

                    Try
                        Dim sFechaOferta As String = ""
                        ' If reading the offer date throws, model.FechaOferta keeps its previous
                        ' value and startup goes on.
                        sFechaOferta = ConfiguracionDAO.getFechaOferta(model.Cliente.CLIENTE)
                        model.FechaOferta = sFechaOferta

                    Catch ex As Exception

                    End Try

                    '----INICIO COMPROBACION ACTUALIZACION----------
                    If (model.bParamEsCylarelMediCare = False And model.bParamEsCylarelMediCareOFT = False) Then
                        ' The timer starts only in ALROZAFFS mode, when neither MediCare flag is
                        ' set and BajarOfertaFFSOFFLine is exactly "SI".
                        If ConfigurationManager.AppSettings("BajarOfertaOFFLine") = "SI" And Not model.Mode = "ALROZAFFS" Then

                        ElseIf ConfigurationManager.AppSettings("BajarOfertaFFSOFFLine") = "SI" And model.Mode = "ALROZAFFS" Then
                            ' The timer is enabled and then started. No other path in this method
                            ' touches it.
                            model.tTimer.Enabled = True


                            model.tTimer.Start()

                        End If




                    End If
                    '----FIN COMPROBACION ACTUALIZACION----------


                Else
                    ' With no database and no permission to create one, the method returns False
                    ' without loading anything.
                    blnRes = False
                End If
                Return blnRes
            Catch ex As Exception
                blnRes = False
                ' The full exception text is logged with the resource prefix before the exception
                ' is rethrown, so a caller that catches it still has a log record of the failure.
                LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida & " " & ex.ToString, "Utilidades.IniciamosAplicacion")
                ' Throw ex rethrows the same exception object, with its stack trace restarting at
                ' this line.
                Throw ex
            End Try

        End Function

    End Module
End Namespace
