' Fetches the candidate lens bases and FFS semi-finished data for an order (pedido), per eye "D"
' or "I", and writes them into the order and the view model. obtenerBases runs the general base
' lookup on a BackgroundWorker behind a modal progress window. BuscaBaseAutomatica,
' obtenerBasesFFS and obtenerMacrosTallaFFS query through Utilidades.AbrirVentanaEspera with a
' clsConsultaTablasFFS, whose oDataTable then holds the rows. The per-eye hayQueObtener* flags are
' shared state: a lookup clears its eye's flag so it is not repeated, and the base lookups raise
' it again on failure so the next call retries. When IgualSuplementos is set, FFS results for one
' eye are copied to the other.
Imports System.Linq
Imports System.ServiceModel
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Services
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Servicios.Servicio_Alroza
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Microsoft.Win32
Imports Cylarel.Midetec.ClassLibraryAlroza.Constantes
Imports System.ComponentModel

Imports WPFToolkit.Extended.Data

Namespace ViewModel

    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' True means the general base matrix for that eye must be fetched again. obtenerBases only
        ''' starts work when either flag is set, clears both on success and sets both on failure;
        ''' obtenerBasesFFS also clears them.
        ''' </summary>
        Dim hayQueObtenerBasesOD As Boolean
        Dim hayQueObtenerBasesOI As Boolean
        ''' <summary>
        ''' Per-eye gate for obtenerBasesFFS. obtenerBases sets both in ALROZAFFS mode, an FFS query
        ''' clears its eye (or the mirrored eye), and a failed query raises its own eye again.
        ''' BuscaBaseAutomatica also clears them for eyes with an incomplete prescription.
        ''' </summary>
        Dim hayQueObtenerBasesFFSOD As Boolean
        Dim hayQueObtenerBasesFFSOI As Boolean

        ''' <summary>
        ''' Per-eye gate for obtenerMacrosTallaFFS; in this file they are only cleared, once a macro
        ''' query for that eye has run.
        ''' </summary>
        Dim hayQueObtenerMacrosOD As Boolean
        Dim hayQueObtenerMacrosOI As Boolean


        ''' <summary>
        ''' Latest FFS semi-finished table per eye. BuscaBaseAutomatica gives both eyes the same
        ''' table when it has no columns or when both prescriptions are incomplete.
        ''' </summary>
        Public dtST_FFS_OD As DataTable
        Public dtST_FFS_OI As DataTable

        ''' <summary>
        ''' Checks the stock, shape and precalibration combination before a diameter search. It
        ''' warns the user and returns False when a stock lens is combined with a shape and with
        ''' precalibration or special edge thickness.
        ''' </summary>
        Private Function BuscaDiametroAutomatico(bEsdeStock As Boolean, ByVal bTieneForma As Boolean, ByVal bPrecaloEspesor As Boolean, ojo As String) As Boolean
            'Si no tiene forma introducida, buscamos un diámetro por defecto en función de la hormonización del diámetro y de si la óptica es de Stock o no.
            'También buscamos un Paso de Malla y una Primera (sólo FFS)
            'bEsdeStock. Indica si es de Stock o Pedido


            If bEsdeStock = True And bTieneForma = True And bPrecaloEspesor = True Then
                MsgBox("Al seleccionar precalibrado o espesor de borde especial, la lente no puede ser de Stock. Deseleccione la casilla Sólo Stock de la pestaña de Datos Básicos y continua")
                BuscaDiametroAutomatico = False
                Exit Function
            End If

            If bEsdeStock = True And bTieneForma = True And bPrecaloEspesor = False Then
                For Each dia As ValuePair In DiametrosOD
                    ' Val yields 0 for an empty name or one that does not start with a number, so
                    ' those entries are skipped along with a literal 0.
                    If (Val(dia.name) = 0) Then
                        Continue For
                    End If

                    If Val(dia.name) > 0 Then

                    End If
                Next
            End If

        End Function

        ''' <summary>
        ''' Runs the FFS base query for sOjo. On success it loads the front values into
        ''' pedido.listBASES and copies the optimal row into each eye whose sphere, cylinder or
        ''' addition is still empty. It returns -1 when the table has no columns; every other path
        ''' ends with the Integer default of 0.
        ''' </summary>
        Private Function BuscaBaseAutomatica(ByVal sOjo As String) As Integer
            '1.- Buscamos con el interfaz la base más adecuada.
            '2.- Introducimos en las propiedades del objeto "Pedido" los datos del "ST/FFS" recuperados en el interfaz

            'Función para obtener la base (diámetro?) óptima. Y el macro-TALLA del ST 

            Dim oDataTable As DataTable
            Dim oBaseSeleccionada As clsZES_BASENOM

            Dim oListaBases As List(Of clsZES_BASENOM)
            ' Starts as enumERROR so the OK branch below is skipped unless the query reports
            ' success through this variable.
            Dim oEnumSys As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR

            Dim oClaseBases As New clsConsultaTablasFFS

            Try

                Dim sMensaje As String = Resources.Strings.ventana_espera_obteniendo_bases

                ' The positional arguments carry the order, the eye and oClaseBases. The code
                ' below reads the status from oEnumSys and the rows from oClaseBases.oDataTable.
                ' Exceptions are swallowed, so the status keeps its last value.
                Utilidades.AbrirVentanaEspera(Enumeraciones.eServicios.eConsultaBasesFFS, sMensaje, oEnumSys, , , , , , , , , pedido, , , , , , , , , , , , , , , sOjo, , oClaseBases)

            Catch ex As Exception

            End Try

            ' A table without columns means nothing usable came back. Both eye tables receive it,
            ' and -1 is returned before the status is checked.
            If oClaseBases.oDataTable.Columns.Count = 0 Then
                dtST_FFS_OD = oClaseBases.oDataTable
                dtST_FFS_OI = oClaseBases.oDataTable
                Return -1
            End If

            If oEnumSys = Modulos.Enumeraciones.eErrores.enumOK Then
                Try
                    Dim sSTFrnt_ST_FFS_OD As String = ""
                    Dim sSTDia_ST_FFS_OD As String = ""
                    Dim sSTBCThk_ST_FFS_OD As String = ""
                    Dim sSTBack_ST_FFS_OD As String = ""

                    Dim sFabricante_OD As String = ""
                    Dim sDescripcion_OD As String = ""

                    oDataTable = oClaseBases.oDataTable

                    'Buscamos si existe una baseoptima='S'; en caso de encontrarla a introducimos en las propiedades del pedido los datos del ST_FFS
                    Dim oFilasST_FFS() As DataRow = oDataTable.Select("baseoptima='S'", "Priority ASC")
                    ' Only the first optimal row after sorting by ascending Priority is used, so
                    ' the lowest Priority wins. With no optimal row the six values stay empty
                    ' strings and are copied as such below.
                    If oFilasST_FFS.Length > 0 Then
                        sSTFrnt_ST_FFS_OD = oFilasST_FFS(0).Item("alroza_semiterminados-frnt")
                        sSTDia_ST_FFS_OD = oFilasST_FFS(0).Item("alroza_semiterminados-dia")
                        sSTBCThk_ST_FFS_OD = oFilasST_FFS(0).Item("alroza_semiterminados-bcthk")
                        sSTBack_ST_FFS_OD = oFilasST_FFS(0).Item("alroza_semiterminados-back")
                        sFabricante_OD = oFilasST_FFS(0).Item("alroza_st_fabricante-desc_Fabricante")
                        sDescripcion_OD = oFilasST_FFS(0).Item("alroza_st_familias-descripcion")
                    End If

                    oListaBases = New List(Of clsZES_BASENOM)

                    'Cargamos las bases en la pestaña 
                    Try
                        For Each oRow1 As DataRow In oClaseBases.oDataTable.Rows
                            oBaseSeleccionada = New clsZES_BASENOM
                            oBaseSeleccionada.VALOR_BASE = oRow1("alroza_semiterminados-frnt")
                            ' The sign comes from Val on the front value: "4.25" gives "+",
                            ' "-1.00" gives "-", and a non-numeric value reads as 0 and gives "+".
                            If Val(oBaseSeleccionada.VALOR_BASE) >= 0 Then
                                oBaseSeleccionada.SIGNO_BASE = "+"
                            Else
                                oBaseSeleccionada.SIGNO_BASE = "-"
                            End If
                            oBaseSeleccionada.OJO = sOjo
                            ' Contains uses clsZES_BASENOM's Equals, so duplicates are dropped
                            ' only as far as that type treats two bases as equal.
                            If Not oListaBases.Contains(oBaseSeleccionada) Then
                                oListaBases.Add(oBaseSeleccionada)
                            End If
                        Next
                    Catch ex As Exception

                    Finally
                        ' Assigned in Finally so pedido.listBASES receives whatever was built,
                        ' even if a row fails part way.
                        pedido.listBASES = oListaBases
                    End Try

                    'Por defecto utilizamos los de máxima deberíamos utilizar los de FFS, no ???
                    If String.IsNullOrEmpty(pedido.ojoInDerecho.ESFERA) Or String.IsNullOrEmpty(pedido.ojoInDerecho.CILINDRO) Or String.IsNullOrEmpty(pedido.ojoInDerecho.ADICION) Then
                        dtST_FFS_OD = oClaseBases.oDataTable
                        ' Cleared so obtenerBasesFFS does not query the right eye again until the
                        ' flag is raised.
                        hayQueObtenerBasesFFSOD = False
                        filterBasesEspeciales("D", pedido)

                        pedido.ojoInDerecho.ST_FFS_FRNT = sSTFrnt_ST_FFS_OD
                        pedido.ojoInDerecho.ST_FFS_DIA = sSTDia_ST_FFS_OD
                        pedido.ojoInDerecho.ST_FFS_BACK = sSTBack_ST_FFS_OD
                        pedido.ojoInDerecho.ST_FFS_BCTHK = sSTBCThk_ST_FFS_OD
                        pedido.ojoInDerecho.ST_FFS_FABRICANTE = sFabricante_OD
                        pedido.ojoInDerecho.ST_FFS_DESCRIPCION = sDescripcion_OD
                    End If
                    If String.IsNullOrEmpty(pedido.ojoInIzquierdo.ESFERA) Or String.IsNullOrEmpty(pedido.ojoInIzquierdo.CILINDRO) Or String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION) Then
                        dtST_FFS_OI = oClaseBases.oDataTable
                        hayQueObtenerBasesFFSOI = False

                        filterBasesEspeciales("I", pedido)

                        ' The left eye receives the same optimal row values, because one query
                        ' result feeds both eyes.
                        pedido.ojoInIzquierdo.ST_FFS_FRNT = sSTFrnt_ST_FFS_OD
                        pedido.ojoInIzquierdo.ST_FFS_DIA = sSTDia_ST_FFS_OD
                        pedido.ojoInIzquierdo.ST_FFS_BACK = sSTBack_ST_FFS_OD
                        pedido.ojoInIzquierdo.ST_FFS_BCTHK = sSTBCThk_ST_FFS_OD
                        pedido.ojoInIzquierdo.ST_FFS_FABRICANTE = sFabricante_OD
                        pedido.ojoInIzquierdo.ST_FFS_DESCRIPCION = sDescripcion_OD
                    End If
                Catch ex As Exception

                Finally

                End Try

            End If
        End Function

        ''' <summary>
        ''' Starts the general base lookup only when either eye is flagged. It returns True after
        ''' the progress window closes, and False when nothing needed fetching.
        ''' </summary>
        Public Function obtenerBases() As Boolean

            If hayQueObtenerBasesOD = True Or hayQueObtenerBasesOI = True Then


                rellenar_datos_Secundarios()

                ' The progress window is created on the calling thread; the worker only carries it
                ' through to obtenerBasesOK, which closes it.
                Dim ventana As New View.ProgressBar.VentanaProgreso(-1, Resources.Strings.ventana_espera_obteniendo_bases)

                Dim uploadWorkerOD As BackgroundWorker = New BackgroundWorker()
                Dim uploadinputOD As New List(Of Object)
                uploadinputOD.Add(pedido)
                uploadinputOD.Add(ventana)
                ' DoWork is bound to the obtenerBases overload taking DoWorkEventArgs. The list
                ' order (order first, then window) must match how that overload unpacks it.
                AddHandler uploadWorkerOD.DoWork, AddressOf obtenerBases
                AddHandler uploadWorkerOD.RunWorkerCompleted, AddressOf obtenerBasesOK

                ' The worker starts before ShowDialog. ShowDialog blocks here while still pumping
                ' messages, so RunWorkerCompleted can arrive and close the dialog, after which
                ' this method returns.
                uploadWorkerOD.RunWorkerAsync(uploadinputOD)
                ventana.ShowDialog()
                Return True
            End If
            Return False

        End Function

        ''' <summary>
        ''' Reads element 0 of the result list built in DoWork, which is the progress window, and
        ''' closes it. This ends the ShowDialog wait in obtenerBases.
        ''' </summary>
        Public Function obtenerBasesOK(ByVal o As Object, ByVal args As RunWorkerCompletedEventArgs)

            Dim oResult As Object = args.Result
            Dim SplashScreen As Window = CType(oResult(0), Window)
            SplashScreen.Close()
            Return True
        End Function

        ''' <summary>
        ''' Worker body. It fetches the base matrix for the order passed in args, copies the
        ''' service's return messages into Model.pedido, and sets the OD/OI flags from the status.
        ''' </summary>
        Public Function obtenerBases(ByVal o As Object, ByVal args As DoWorkEventArgs)


            Dim pedidoAux As clsPedido
            Dim oEnumSys As Enumeraciones.eErrores
            Dim ventana As Window

            Dim valores As Object = args.Argument
            pedidoAux = CType(valores(0), clsPedido)
            ventana = CType(valores(1), Window)

            ' When coming from a comparison, the model order's listFORMAS, listCABIN,
            ' listTALADROS, listCABFRM and customer are copied into the working order before the
            ' query.
            If bSuplVieneDeComparar Then
                Utilidades.copiarListaObjetos(Model.pedido.listFORMAS, pedidoAux.listFORMAS)
                Utilidades.copiarListaObjetos(Model.pedido.listCABIN, pedidoAux.listCABIN)
                Utilidades.copiarListaObjetos(Model.pedido.listTALADROS, pedidoAux.listTALADROS)
                Utilidades.copiarListaObjetos(Model.pedido.listCABFRM, pedidoAux.listCABFRM)
                pedidoAux.CLIENTE = Me.Model.pedido.CLIENTE

            End If
            ' The result list holding the window is set first, so obtenerBasesOK can close it
            ' whatever status follows.
            args.Result = New List(Of Object)
            args.Result.add(ventana)

            ' Orders marked bEsMaxima are queried with diameter "80" on both eyes; the diameter is
            ' replaced with "OK" after the call.
            If pedidoAux.bEsMaxima = True Then
                pedidoAux.ojoInDerecho.DIAMETRO = "80"

                pedidoAux.ojoInIzquierdo.DIAMETRO = "80"
            End If
            oEnumSys = Enumeraciones.eErrores.enumNULO

            ' Cleared so listTRETURN holds only this call's messages.
            If Not pedidoAux.listTRETURN Is Nothing Then pedidoAux.listTRETURN.Clear()
            ' Outside ALROZAFFS mode the customer comes from the sales area and the standard
            ' lookup runs. In ALROZAFFS mode both FFS flags are raised first, so obtenerBasesFFS
            ' will query each eye afterwards.
            If Model.Mode <> "ALROZAFFS" Then
                pedidoAux.CLIENTE = Model.AreaVenta.CLIENTE
                'Obteniendo la matriz de bases
                oEnumSys = ServicioPedidos.RecuperarBases(pedidoAux)
            Else
                hayQueObtenerBasesFFSOD = True
                hayQueObtenerBasesFFSOI = True
                oEnumSys = ServicioPedidos.RecuperarBasesFFS(pedidoAux)

            End If
            ' Return messages are copied on both paths. Failure raises both flags so the next
            ' obtenerBases call retries; success clears them.
            If oEnumSys <> Enumeraciones.eErrores.enumOK Then
                Model.pedido.listTRETURN = pedidoAux.listTRETURN
                hayQueObtenerBasesOD = True
                hayQueObtenerBasesOI = True

            Else

                Model.pedido.listTRETURN = pedidoAux.listTRETURN
                hayQueObtenerBasesOD = False
                hayQueObtenerBasesOI = False
            End If


            ' Written to both the working order and the model's order.
            If pedidoAux.bEsMaxima = True Then
                pedidoAux.ojoInDerecho.DIAMETRO = "OK"
                pedidoAux.ojoInIzquierdo.DIAMETRO = "OK"
                Me.Model.pedido.ojoInDerecho.DIAMETRO = "OK"
                Me.Model.pedido.ojoInIzquierdo.DIAMETRO = "OK"
            End If
            ' Special bases are filtered for both eyes against the working order, whatever the
            ' status.
            filterBasesEspeciales("D", pedidoAux)
            filterBasesEspeciales("I", pedidoAux)
            Return True
        End Function
        ''' <summary>
        ''' Recuperar información sobre el Stock alroza
        ''' </summary>
        Public Function obtenerBasesFFS(ByVal sOjo As String, Optional ByRef bHaRecalculado As Boolean = False, Optional ByRef oConsulta As clsConsultaTablasFFS = Nothing) As Boolean
            ' Reset first so callers see True only when a query was actually attempted below.
            bHaRecalculado = False
            ' Without a shape, a diameter is required for the requested eye. Any sOjo other than
            ' "D" or "I" skips this check.
            If sOjo = "D" Then
                If bTieneForma = False And String.IsNullOrEmpty(pedido.ojoInDerecho.DIAMETRO) Then
                    'Falta diámetro
                    MsgBox("Falta diámetro")
                    Return False
                End If
            ElseIf sOjo = "I" Then
                If bTieneForma = False And String.IsNullOrEmpty(pedido.ojoInIzquierdo.DIAMETRO) Then
                    MsgBox("Falta diámetro")
                    Return False
                End If

            End If

            ' And binds tighter than Or, so this reads as (right flag and "D") or (left flag and
            ' "I"). When the eye is not flagged, the method returns True without querying.
            If hayQueObtenerBasesFFSOD = True And sOjo = "D" Or hayQueObtenerBasesFFSOI = True And sOjo = "I" Then
                Try

                    Dim oEnumSys As Enumeraciones.eErrores
                    Dim oClaseBases As clsConsultaTablasFFS
                    Dim oLista_BF As List(Of ValuePair)

                    Dim oListaBases As List(Of clsZES_BASENOM)
                    Dim contador_int As Int32
                    Dim oBaseSeleccionada As clsZES_BASENOM

                    Try
                        ' The caller's oConsulta, Nothing by default, is passed to the query, and
                        ' its table is read below.
                        oClaseBases = oConsulta
                        oEnumSys = Enumeraciones.eErrores.enumERROR

                        ' Set before the query so it stays True even when the query fails.
                        bHaRecalculado = True
                        Try

                            Dim sMensaje As String = Resources.Strings.ventana_espera_obteniendo_bases

                            Utilidades.AbrirVentanaEspera(Enumeraciones.eServicios.eConsultaBasesFFS, sMensaje, oEnumSys, , , , , , , , , pedido, , , , , , , , , , , , , , , sOjo, , oClaseBases)

                        Catch ex As Exception
                            ' The exception is swallowed, and oEnumSys keeps enumERROR unless the
                            ' query reported success.
                            contador_int = 1
                        End Try

                        ' oLista_BF is not filled in this method, so the Lista_ST_FFS assignments
                        ' below receive an empty list.
                        oLista_BF = New List(Of ValuePair)
                        oLista_BF.Clear()

                        oListaBases = New List(Of clsZES_BASENOM)

                        If oEnumSys = Enumeraciones.eErrores.enumOK Then
                            Try
                                If sOjo = "D" Then
                                    dtST_FFS_OD = oClaseBases.oDataTable
                                    ' With IgualSuplementos, a right-eye query also becomes the
                                    ' left eye's table; a left-eye query sets only its own.
                                    If IgualSuplementos Then
                                        dtST_FFS_OI = oClaseBases.oDataTable
                                    End If
                                Else
                                    dtST_FFS_OI = oClaseBases.oDataTable
                                End If
                                For Each oRow1 As DataRow In oClaseBases.oDataTable.Rows
                                    oBaseSeleccionada = New clsZES_BASENOM
                                    oBaseSeleccionada.VALOR_BASE = oRow1("alroza_semiterminados-frnt")
                                    If Val(oBaseSeleccionada.VALOR_BASE) >= 0 Then
                                        oBaseSeleccionada.SIGNO_BASE = "+"
                                    Else
                                        oBaseSeleccionada.SIGNO_BASE = "-"
                                    End If
                                    oBaseSeleccionada.OJO = sOjo
                                    If Not oListaBases.Contains(oBaseSeleccionada) Then
                                        oListaBases.Add(oBaseSeleccionada)
                                    End If

                                Next
                            Catch ex As Exception

                            Finally

                                ' Set in Finally so the list built so far replaces
                                ' pedido.listBASES, even if a row fails.
                                pedido.listBASES = oListaBases

                            End Try

                        End If
                        Model.sMensajeAMostrar = ""
                        Model.bMuestraMensaje = False

                        'Una vez seleccionado el macro de la primera ventana del progress bar, hay que quitar el "hayQueObtenerBasesFFSOD = True" para que no vuelva a salir la ventana.
                        If sOjo = "D" Then
                            'Actualizamos variable de selección por defecto
                            Lista_ST_FFS_OD = oLista_BF

                            ' The queried eye's flags are cleared here whatever the status, and
                            ' set back to True below on failure.
                            hayQueObtenerBasesFFSOD = False
                            hayQueObtenerBasesOD = False

                            filterBasesEspeciales("D", pedido)
                        Else
                            'Actualizamos variable de selección por defecto
                            Lista_ST_FFS_OI = oLista_BF

                            hayQueObtenerBasesFFSOI = False
                            hayQueObtenerBasesOI = False

                            filterBasesEspeciales("I", pedido)
                        End If

                        'Si incluye igual a derechas copiamos 
                        If IgualSuplementos = True And sOjo = "D" Then
                            'Actualizamos variable de selección por defecto
                            Lista_ST_FFS_OI = oLista_BF
                            ' Mirroring also copies the special-base selection and clears the
                            ' other eye's flags. Those flags are not raised again on failure.
                            BasesEspecialesOI = BasesEspecialesOD
                            hayQueObtenerBasesFFSOI = False
                            hayQueObtenerBasesOI = False
                        ElseIf IgualSuplementos = True Then
                            'Actualizamos variable de selección por defecto
                            Lista_ST_FFS_OD = oLista_BF

                            ' This branch runs for any sOjo other than "D" when IgualSuplementos
                            ' is set.
                            BasesEspecialesOD = BasesEspecialesOI
                            hayQueObtenerBasesFFSOD = False
                            hayQueObtenerBasesOD = False
                        End If


                        ' Failure raises only the queried eye's flags again, so the next call
                        ' retries that eye.
                        If oEnumSys <> Enumeraciones.eErrores.enumOK Then
                            If sOjo = "D" Then
                                hayQueObtenerBasesFFSOD = True
                                hayQueObtenerBasesOD = True
                            Else
                                hayQueObtenerBasesFFSOI = True
                                hayQueObtenerBasesOI = True
                            End If

                        End If

                        If oEnumSys = Enumeraciones.eErrores.enumOK Then
                            Return True
                        Else
                            Return False

                        End If
                    Catch ex_int As Exception
                        ' Any exception in the query or list handling returns False; the flags
                        ' keep whatever state they had reached.
                        Return False
                    End Try

                Finally


                End Try
            End If
            Return True
        End Function


        ''' <summary>
        ''' Loads the MATERIAL/MACRO choices for one eye into Lista_MacrosTalla_OD or
        ''' Lista_MacrosTalla_OI, led by a "select" placeholder. Returns True after a run, and False
        ''' when the eye is not flagged or an exception occurs.
        ''' </summary>
        Public Function obtenerMacrosTallaFFS(ByVal sOjo As String) As Boolean


            If hayQueObtenerMacrosOD = True And sOjo = "D" Or hayQueObtenerMacrosOI = True And sOjo = "I" Then
                Dim oEnumSys As Enumeraciones.eErrores
                Try
                    'Tendremos que hacer el proceso al revés, haciendo que primero se recojan los datos de FFS de la derecha, nos mires si existen 
                    'macros. Si existen mostramos la ventana para que seleccionemos sobre que macro queremos trabajar. Luego calcularemos sobre la 
                    'izquierda, para esto tendremos que coger de la base de datos los datos pertenecientes al macro-TALLA elegido en la derecha.
                    Dim oClaseBases As New clsConsultaTablasFFS()
                    Dim oLista_BF As List(Of ValuePair)


                    ' The query is keyed by the requested eye's JER_EDI_INET value.
                    If sOjo = "D" Then
                        oClaseBases.sProducto = pedido.ojoInDerecho.JER_EDI_INET
                    ElseIf sOjo = "I" Then
                        oClaseBases.sProducto = pedido.ojoInIzquierdo.JER_EDI_INET
                    End If

                    Dim sMensaje As String = Resources.Strings.ventana_espera_obteniendo_bases

                    ' Uses the macro-size service. The loop below expects MATERIAL, MACRO, INDICE
                    ' and INDICE_HASTA columns in oClaseBases.oDataTable.
                    Utilidades.AbrirVentanaEspera(Enumeraciones.eServicios.eConsultaMacrosTalla, sMensaje, oEnumSys, , , , , , , , , pedido, , , , , , , , , , , , , , , sOjo, , oClaseBases)

                    oLista_BF = New List(Of ValuePair)
                    oLista_BF.Clear()

                    'Si el proceso devolvió los datos sin problema
                    If oEnumSys = Enumeraciones.eErrores.enumOK Then

                        'Guardamos el item vacío para que el usuario sepa seleccionar.
                        Dim oCelda As ValuePair = Nothing
                        Dim oCeldaMacros As ValuePair = Nothing
                        ' The placeholder comes first, shown and valued with the same localized
                        ' text, so the list opens with no macro chosen.
                        oCelda = New ValuePair(Resources.Strings.selecciona, Resources.Strings.selecciona)
                        oLista_BF.Add(oCelda)

                        Dim sMostrar As String
                        Dim sValor As String
                        Dim oRow1 As DataRow
                        For Each oRow1 In oClaseBases.oDataTable.Rows
                            sMostrar = ""
                            sValor = ""
                            ' Shown text and value differ. For example, MATERIAL "M1", INDICE
                            ' "1.5", INDICE_HASTA "1.6" and MACRO "A" give "M1-A" shown and
                            ' "M1-1.5-1.6-A" as the value.
                            sMostrar = oRow1.Item("MATERIAL").ToString & "-" & oRow1.Item("MACRO").ToString
                            sValor = oRow1.Item("MATERIAL").ToString & "-" & oRow1.Item("INDICE").ToString & "-" & _
                                     oRow1.Item("INDICE_HASTA").ToString & "-" & oRow1.Item("MACRO").ToString
                            oCeldaMacros = New ValuePair(sMostrar, sValor)
                            ' The source row is kept on the item along with its text and value.
                            oCeldaMacros.oObjetoACargar = oRow1
                            ' Duplicates are dropped only as far as ValuePair's Equals treats two
                            ' items as equal.
                            If Not oLista_BF.Contains(oCeldaMacros) Then
                                oLista_BF.Add(oCeldaMacros)
                            End If
                        Next
                    End If
                    Model.sMensajeAMostrar = ""
                    Model.bMuestraMensaje = False


                    ' The flag is cleared and the list stored even when the query failed, and then
                    ' the list is empty, without the placeholder. The eye is not queried again.
                    If sOjo = "D" Then
                        hayQueObtenerMacrosOD = False
                        Lista_MacrosTalla_OD = oLista_BF
                    Else
                        hayQueObtenerMacrosOI = False
                        Lista_MacrosTalla_OI = oLista_BF
                    End If

                    'Si incluye igual a derechas copiamos 
                    If IgualSuplementos = True Then
                        ' With IgualSuplementos, the left-eye list receives this result whichever
                        ' eye was queried. A left-eye query does not update the right-eye list.
                        Lista_MacrosTalla_OI = oLista_BF
                    End If

                    Return True

                Catch ex As Exception

                Finally

                End Try

            End If
            ' Reached when the eye is not flagged, or after a swallowed exception; in that case
            ' the eye's flag is still set.
            Return False
        End Function
    End Class
End Namespace
