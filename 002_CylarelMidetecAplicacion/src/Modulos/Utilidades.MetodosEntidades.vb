' Helpers on the shared module state `model` that fill request objects with the current client and
' sales area, then run a numbered service through AbrirVentanaEspera. Each of those calls reads
' iRetorno afterwards, and zero means success. Results land either in the request object or in
' lists on `model`. The file also filters return reasons by warranty period, finds the window that
' hosts a visual element, launches an installed application found in the registry, stores the
' owner windows for the waiting dialog, and shows or hides a splash image.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Windows.Media
Imports System.Windows.Documents
Imports System.ServiceModel
Imports System.Resources
Imports System.Windows
Imports Microsoft.Win32

Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace Modulos
Partial Module Utilidades

#Region "Metodos generales"


    ''' <summary>
    ''' Returns the whole stream content as text without moving the caller's read position. The
    ''' position is saved, the stream is rewound to 0, everything is read, and the saved position is
    ''' put back. For example, a stream left at position 10 still sits at 10 afterwards.
    ''' </summary>
    Function memStream2String(ByVal memStream As MemoryStream) As String

        Dim pos As Long

        pos = memStream.Position
        memStream.Position = 0

        ' The reader is never disposed. Disposing a StreamReader closes the stream under it, and
        ' then putting the position back would fail.
        Dim reader As New IO.StreamReader(memStream)

        memStream2String = reader.ReadToEnd

        memStream.Position = pos

    End Function

#End Region

#Region "Metodos entidades"

    ''' <summary>
    ''' Loads the frame brands for the current client into model.listaMarcaMonturas. Any non-zero
    ''' service result throws ExcepcionRecuperandoMonturas, so callers must be ready to catch it.
    ''' </summary>
    Sub obtenerMonturas()

        Dim oListaMonturas As New clsMonturasLista

        Dim iRetorno As Integer

        With oListaMonturas
            .CANAL_DIST = model.AreaVenta.CANAL_DIST
            .CLIENTE = model.Cliente.CLIENTE
            .ORG_VENTA = model.AreaVenta.ORG_VENTA
            .SECTOR = model.AreaVenta.SECTOR
            ' An empty frame type is sent, so the request is not narrowed by type.
            .TIPO_MONTURA = ""
        End With

        ' The request object goes in the sixth argument slot. The service fills its listMARCAS,
        ' which is read below only on success.
        AbrirVentanaEspera(eServicios.eMonturas,
                           Resources.Strings.ventana_espera_monturas,
                           iRetorno,
                           "", Nothing, oListaMonturas, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        If iRetorno = 0 Then
            model.listaMarcaMonturas = oListaMonturas.listMARCAS
        Else
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If


    End Sub

    ''' <summary>
    ''' Loads the second-pair frames and splits them into two lists on `model`: one for collection
    ''' M04 and one for everything else.
    ''' </summary>
    Public Sub obtenerMonturasSegundaGafa()

        Dim miListaZGafas As New clsListaZGAFAS
        Dim iRetorno As Integer
        Dim i As Integer
        Dim miZGafas As Estructuras.clsZGAFAS

        With miListaZGafas
            .CANAL_DIST = model.AreaVenta.CANAL_DIST
            .CLIENTE = model.Cliente.CLIENTE
            .ORG_VENTA = model.AreaVenta.ORG_VENTA
            .SECTOR = model.AreaVenta.SECTOR
        End With

        ' Here the request goes in a different slot, the twenty-third argument, and every other
        ' object slot is Nothing.
        AbrirVentanaEspera(eServicios.eMonturasSegundaGafa,
                           Resources.Strings.segunda_gafa,
                           iRetorno,
                           "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, miListaZGafas,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        ' Both lists are cleared before the result is checked. A failed call therefore leaves them
        ' empty rather than holding stale entries, and then throws.
        model.listaMarcaMonturasCLIPS.Clear()
        model.listaMarcaMonturasSegundaGafa.Clear()

        If iRetorno = 0 Then
            i = 0
            For Each miZGafas In miListaZGafas.listaZGAFAS
                i = i + 1
                ' Concatenating with "" turns a Nothing collection into an empty string. The value
                ' is then upper-cased and trimmed, so " m04 " counts as M04 and goes to the clip
                ' list.
                If ("" & miZGafas.COLECCION).ToUpper.Trim = "M04" Then
                    model.listaMarcaMonturasCLIPS.Add(miZGafas)
                Else
                    model.listaMarcaMonturasSegundaGafa.Add(miZGafas)
                End If
            Next
        Else
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If

    End Sub

    Public Function RetornaModel() As Model.ModelLocator
        RetornaModel = model
    End Function

    ''' <summary>
    ''' Sets the client on the shared list model.listaMisBiselados before the call. No request
    ''' object is passed, so that shared list is the only input prepared here. A failure throws the
    ''' same exception as the frame loaders.
    ''' </summary>
    Sub obtenerMisBiselados()

        model.listaMisBiselados.CLIENTE = model.Cliente.CLIENTE

        Dim iRetorno As Integer

        AbrirVentanaEspera(eServicios.eMisBiselados, Resources.Strings.ventana_espera_misbiselados, iRetorno,
                           "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                           "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                           "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        If iRetorno <> 0 Then
            Throw New Excepciones.ExcepcionRecuperandoMonturas
        End If

    End Sub

    ''' <summary>
    ''' Resets the initial order filters and runs the order service. A non-zero result shows a
    ''' warning. An exception is only written to the event log, with no message box and no rethrow,
    ''' so callers never see a failure from this method.
    ''' </summary>
    Public Sub BuscamosPedidos()

        Dim iRetorno As Integer

        Try

            IniciamosPedidosListaInicio()

            AbrirVentanaEspera(eServicios.ePedidos, Resources.Strings.ventana_espera_carga_pedidos_inicial, iRetorno,
                               "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                               "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                               "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            If iRetorno <> 0 Then
                MsgBox(Resources.Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_busqueda_inicial_pedidos, "Utilidades.BuscamosPedidos")
        End Try

    End Sub

    ''' <summary>
    ''' The caller's list variable is replaced by a new instance, so it always receives a fresh
    ''' object and not one it passed in.
    ''' </summary>
    Public Sub BuscamosCasos(ByRef oListaCasos As Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos, Optional sInicial As String = "")

        Dim iRetorno As Integer

        Try

            oListaCasos = New Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos

            IniciamosPedidosListaInicio()

            ' The service is picked by the two model flags, and the first flag wins if both are
            ' set. If neither is set no call is made, iRetorno stays 0, no warning appears, and
            ' the caller gets an empty list.
            If model.bParamEsCylarelMediCare Then
                ' The optional sInicial goes in the twenty-seventh slot and the case list in the
                ' thirty-first, where the service fills it.
                AbrirVentanaEspera(eServicios.eCasosBusqueda, Resources.Strings.ventana_espera_busqueda_pedidos, iRetorno,
                                   "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                   "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                                   "", "", "", sInicial, "", Nothing, Nothing, oListaCasos, Nothing)
            ElseIf model.bParamEsCylarelMediCareOFT Then
                AbrirVentanaEspera(eServicios.eCasosBusquedaOFT, Resources.Strings.ventana_espera_busqueda_pedidos, iRetorno,
                                   "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing,
                                   "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing,
                                   "", "", "", sInicial, "", Nothing, Nothing, oListaCasos, Nothing)
            End If

            If iRetorno <> 0 Then
                MsgBox(Resources.Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
            End If

        Catch ex As Exception
            ' Unlike BuscamosPedidos, the exception text is written to the log and the user also
            ' sees the warning.
            LogAlroza.EscribirEventLog(Resources.Strings.error_busqueda_inicial_pedidos + " " + ex.ToString, "Utilidades.BuscamosCasos")
            MsgBox(Resources.Strings.error_busqueda_inicial_pedidos, MsgBoxStyle.Exclamation, Resources.Strings.alroza)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the filter object for the initial order list. The identity fields come from the
    ''' current client and sales area, and every text filter is emptied. Any error is logged and
    ''' rethrown.
    ''' </summary>
    Sub IniciamosPedidosListaInicio()
        Try
            With model.PedidosListaInicio
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .REFCLI = ""
                .PROD = ""
                .FECHA_REC_HI = ""
                .FECHA_REC_LOW = ""
                ' GRABADO is fixed to "T" and LASTN to 99 for the initial list. The search filters
                ' below use LASTN 0 instead.
                .GRABADO = "T"
                .LASTN = 99
                .CAMPO_ORDEN = ""
                .ORDENACION = ""
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaInicio")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the order search filters. The client, sales area, order number and customer
    ''' reference are reset on every call. The remaining filters are rewritten only when
    ''' InicioBusqueda is True, so a False call keeps the user's other criteria.
    ''' </summary>
    Sub IniciamosPedidosListaBusqueda(ByVal InicioBusqueda As Boolean)

        'IMPORTANTE SEGURO QUE UN CAMBIO EN ESTAS VARIABLES
        'GLOBALES DEBERA IR ACOMPAÑADO DE UN CAMBIO EN gestor_pedidos.vb
        'EN RealizarBusquedaTodosPedidos

        Try
            With model.PedidosListaBusqueda
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .REFCLI = ""
                If InicioBusqueda Then
                    .PROD = ""

                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    ' FECHA_REC1 becomes a seven-day window ending today, from today minus 7 days
                    ' to today. Both bounds are short-date strings in the current culture, not
                    ' Date values.
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)

                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                    .GRABADO = "T"
                    .LASTN = 0
                    ' The default search is ordered on FECHA_REC with ORDENACION "D".
                    .CAMPO_ORDEN = "FECHA_REC"
                    .ORDENACION = "D"
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the prescription search. The identity fields and REFCLI reset on every
    ''' call, and the dates reset to the same seven-day FECHA_REC1 window only when InicioBusqueda
    ''' is True. This filter sets no ordering, LASTN or GRABADO.
    ''' </summary>
    Sub IniciamosRecetasListaBusqueda(ByVal InicioBusqueda As Boolean)

        Try
            With model.RecetasListaBusqueda
                .CLIENTE = model.Cliente.CLIENTE
                .ORG_VENTA = model.AreaVenta.ORG_VENTA
                .CANAL_DIST = model.AreaVenta.CANAL_DIST
                .SECTOR = model.AreaVenta.SECTOR
                .REFCLI = ""
                If InicioBusqueda Then
                    .PROD = ""

                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)
                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for the returns search. VBELN and OFEDEV are cleared on every call. The
    ''' seven-day window and FECHA_REC ordering are set only when InicioBusqueda is True.
    ''' </summary>
    Sub IniciamosDevolucionesListaBusqueda(ByVal InicioBusqueda As Boolean)
        Try
            With model.DevolucionesListaBusqueda
                .KUNNR = model.Cliente.CLIENTE
                .VKORG = model.AreaVenta.ORG_VENTA
                .VTWEG = model.AreaVenta.CANAL_DIST
                .SPART = model.AreaVenta.SECTOR
                .VBELN = ""
                .OFEDEV = ""
                If InicioBusqueda Then
                    .FECHA_REC_HI = ""
                    .FECHA_REC_LOW = ""
                    .FECHA_REC1_HI = FormatDateTime(System.DateTime.Now, DateFormat.ShortDate)
                    .FECHA_REC1_LOW = FormatDateTime(System.DateTime.Now.AddDays(-7), DateFormat.ShortDate)
                    .FECHA_REC2_HI = ""
                    .FECHA_REC2_LOW = ""
                    .CAMPO_ORDEN = "FECHA_REC"
                    .ORDENACION = "D"
                End If
            End With
        Catch ex As Exception
            LogAlroza.EscribirEventLog(Resources.Strings.error_excepcion_producida + " " + ex.ToString, "Utilidades.IniciamosPedidosListaBusqueda")
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The reasons of a list (returns or checks) that the return dialog offers for the lenses ticked
    ''' on the order row (SELECCION_OD, SELECCION_OI), each with its warranty still running.
    ''' </summary>
    Function MotivosDevolucionAplicables(ByVal listaMotivos As List(Of Estructuras.clsZES_IT_MOT_DEVOL), ByVal oPedido As Estructuras.clsZLISTPEDIDOS) As List(Of Estructuras.clsZES_IT_MOT_DEVOL)
        Dim oMotivos As New List(Of Estructuras.clsZES_IT_MOT_DEVOL)
        For Each ListMotivo As Estructuras.clsZES_IT_MOT_DEVOL In listaMotivos
            Dim bAplica As Boolean = True

            ' A reason with no indicator flags is checked once as warranty type 1, which looks
            ' CLVGAR up in the shared warranty list and ignores the eye.
            If ListMotivo.INDCOLO = "" And ListMotivo.INDTRAT = "" _
            And ListMotivo.TIPLEN = "" And ListMotivo.INDMONT = "" Then
                'todas las garantias

                bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 1, "", oPedido)

                ' A reason with an empty CLVGAR is always kept, whatever the date check returned.
                If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                    oMotivos.Add(ListMotivo)
                End If

            Else

                ' Only the first set indicator is tested, in the order TIPLEN, INDCOLO, INDTRAT,
                ' INDMONT. Any exception inside this block drops that reason silently and moves on
                ' to the next one.
                Try

                    If ListMotivo.TIPLEN <> "" Then
                        ' The right eye is tried first. When it qualifies, Continue For skips the
                        ' left-eye check, so a reason is never added twice for the same order.
                        If oPedido.SELECCION_OD And oPedido.FOCO_OD = ListMotivo.TIPLEN Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 4, "D", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                                Continue For
                            End If
                        End If

                        If oPedido.SELECCION_OI And oPedido.FOCO_OI = ListMotivo.TIPLEN Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 4, "I", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                            End If
                        End If

                    ElseIf ListMotivo.INDCOLO = "X" Then
                        'miramos si tiene colorantes
                        If oPedido.SELECCION_OD And oPedido.TIENE_COL_OD = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 3, "D", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                                Continue For
                            End If
                        End If

                        If oPedido.SELECCION_OI And oPedido.TIENE_COL_OI = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 3, "I", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                            End If
                        End If

                    ElseIf ListMotivo.INDTRAT = "X" Then
                        'miramos si tiene tratamiento

                        If oPedido.SELECCION_OD And oPedido.TIENE_TRAT_OD = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 2, "D", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                                Continue For
                            End If
                        End If

                        If oPedido.SELECCION_OI And oPedido.TIENE_TRAT_OI = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 2, "I", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                            End If
                        End If

                    ElseIf ListMotivo.INDMONT = "X" Then

                        ' Both eyes test the same TIENE_MTJ flag, and type 1 ignores the eye. The
                        ' left-eye check therefore only adds something when the right eye was not
                        ' selected.
                        If oPedido.SELECCION_OD And oPedido.TIENE_MTJ = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 1, "D", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                                Continue For
                            End If
                        End If

                        If oPedido.SELECCION_OI And oPedido.TIENE_MTJ = "X" Then
                            bAplica = MiraSiAplicaGarantia(ListMotivo.CLVGAR, oPedido.FECHA_REC, 1, "I", oPedido)
                            If bAplica Or ListMotivo.CLVGAR = String.Empty Then
                                oMotivos.Add(ListMotivo)
                            End If
                        End If

                    End If

                Catch ex As Exception

                End Try


            End If

        Next
        Return oMotivos
    End Function

    ''' <summary>
    ''' Says whether a warranty is still running: the order date plus a period in months must be
    ''' later than Now. Types 2 to 4 read that period from the order for the given eye. Type 1 reads
    ''' it from the first entry in model.MotivosLista.listLISTAGARANTIA whose clvgar matches. Any
    ''' other type returns True.
    ''' </summary>
    Private Function MiraSiAplicaGarantia(sClaseGarantia As String, dFecha As Date, tipoGarantia As Integer, ojo As String, oPedido As Estructuras.clsZLISTPEDIDOS) As Boolean
        Select Case tipoGarantia
            Case 4 'focos
                ' Putting "0" in front makes Val read an empty period as 0 months, which gives the
                ' order date itself, and that is normally not in the future. For example,
                ' PERPROD_OD "24" becomes "024", which is 24 months after FECHA_REC.
                If DateAdd(DateInterval.Month, Val("0" & IIf(ojo = "D", oPedido.PERPROD_OD, oPedido.PERPROD_OI)), dFecha) > Now Then
                    Return True
                Else
                    Return False
                End If

            Case 1 'Montura
                ' The first matching entry decides the result. If no entry matches, the loop ends,
                ' the Select exits, and the function returns the default False.
                For Each myObject In model.MotivosLista.listLISTAGARANTIA
                    If myObject.clvgar = sClaseGarantia Then
                        If DateAdd(DateInterval.Month, Val("0" & myObject.perprod), dFecha) > Now Then
                            Return True
                        Else
                            Return False
                        End If
                    End If
                Next

            Case 2 'Tratamiento
                If DateAdd(DateInterval.Month, Val("0" & IIf(ojo = "D", oPedido.PERTRAT_OD, oPedido.PERTRAT_OI)), dFecha) > Now Then
                    Return True
                Else
                    Return False
                End If

            Case 3 'colorante
                If DateAdd(DateInterval.Month, Val("0" & IIf(ojo = "D", oPedido.PERCOLO_OD, oPedido.PERCOLO_OI)), dFecha) > Now Then
                    Return True
                Else
                    Return False
                End If

            Case Else
                Return True

        End Select

    End Function


#End Region


#Region "FindAncestorOrSelf"


    ''' <summary>
    ''' Climbs the visual tree from obj until it finds a Window, and returns obj itself if obj is
    ''' already a Window. It returns Nothing when the root is reached without one, or when obj is
    ''' Nothing.
    ''' </summary>
    Function FindAncestorOrSelf(obj As DependencyObject) As DependencyObject
        While obj IsNot Nothing
            Dim ventana As Window = TryCast(obj, Window)

            If ventana IsNot Nothing Then
                Return ventana
            End If
            ' VisualTreeHelper.GetParent accepts only Visual or Visual3D elements. Passing a
            ' content element such as a Run throws.
            obj = VisualTreeHelper.GetParent(obj)
        End While
        Return Nothing
    End Function

#End Region


#Region "VentanaEspera"


    ''' <summary>
    ''' Searches the machine-wide uninstall registry entries for one whose DisplayName equals
    ''' NombreAplicacion. It then starts NombreExe from the folder that holds that entry's
    ''' UNWISE.EXE.
    ''' </summary>
    Sub AbrirAplicacion(ByVal NombreAplicacion As String, ByVal NombreExe As String)

        Dim lExiste As Boolean
        Dim sRutaUnInstall As String
        Dim sRutaAplicacion As String
        Dim sKey As String
        Dim RegPath As RegistryKey
        Dim Subkeys As RegistryKey

        Try

            lExiste = False
            sRutaUnInstall = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"

            RegPath = Registry.LocalMachine.OpenSubKey(sRutaUnInstall)
            ' Every matching entry is processed, so duplicate registrations start the program more
            ' than once.
            For Each sKey In RegPath.GetSubKeyNames
                Subkeys = RegPath.OpenSubKey(sKey)
                If Subkeys.GetValue("DisplayName") = NombreAplicacion Then
                    Dim entero As Integer
                    entero = InStr(Subkeys.GetValue("UninstallString"), "UNWISE.EXE")
                    If entero > 0 Then
                        ' Everything before UNWISE.EXE is kept as the folder. For example,
                        ' "folder\UNWISE.EXE /A log" gives "folder\", and the name of the exe is
                        ' appended to that.
                        sRutaAplicacion = Left(Subkeys.GetValue("UninstallString"), entero - 1)
                        System.Diagnostics.Process.Start(sRutaAplicacion + NombreExe, "")
                        lExiste = True
                    End If
                End If
                Subkeys.Close()
            Next
            RegPath.Close()
            ' A match without UNWISE.EXE in its uninstall string does not count. If nothing was
            ' started, ExcepcionAbrirAplicacion is thrown, logged by the catch below and rethrown
            ' to the caller.
            If Not lExiste Then
                Throw New Excepciones.ExcepcionAbrirAplicacion()
            End If

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.AbrirAplicacion")
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Stores the window in the module field ownerWindow_VentanaEspera, which is read elsewhere as
    ''' the owner of the waiting dialog. It must be called before a dialog that needs that owner.
    ''' </summary>
    Public Sub SetOwnerParaVentanaEspera(ByVal oWindow As System.Windows.Window)

        ownerWindow_VentanaEspera = New System.Windows.Window()
        ownerWindow_VentanaEspera = oWindow

    End Sub

    ''' <summary>
    ''' Same as above, but for the second owner field, ownerWindow_VentanaEspera2.
    ''' </summary>
    Public Sub SetOwnerParaVentanaEspera2(ByVal oWindow As System.Windows.Window)

        ownerWindow_VentanaEspera2 = New System.Windows.Window()
        ownerWindow_VentanaEspera2 = oWindow

    End Sub


#End Region


#Region "ScreenPopup"

    ''' <summary>
    ''' Shows the splash image preload4.gif, which is loaded from the assembly's resources.
    ''' Show(False) turns off auto-close, so the image stays until CerrarScreenPopup runs. A failure
    ''' is only logged.
    ''' </summary>
    Public Sub AbrirScreenPopup()

        Try
            PantallaEspera = New SplashScreen("preload4.gif")
            PantallaEspera.Show(False)
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.AbrirSreenPopup")
        End Try

    End Sub

    Public Sub CerrarScreenPopup()

        Try
            ' If AbrirScreenPopup never succeeded, the field is Nothing and nothing happens.
            If Not PantallaEspera Is Nothing Then
                ' A zero TimeSpan closes the splash at once with no fade.
                PantallaEspera.Close(New TimeSpan(0, 0, 0))
            End If
        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.ToString, "Utilidades.CerrarScreenPopup")
        End Try

    End Sub

#End Region

End Module
End Namespace
