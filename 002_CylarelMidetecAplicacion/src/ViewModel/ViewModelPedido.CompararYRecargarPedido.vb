' Runs a second, comparison order alongside the main order and reloads orders into this view
' model. Comparison requests arrive as mediator messages and fill pedidoComparar through
' AbrirVentanaEspera, then set comparando to 1. Choosing a lens or cancelling resets
' pedidoComparar to a new order with prepared forms and sets comparando back to 0. Loading an
' order and choosing a lens run on a BackgroundWorker while a modal progress window is shown. The
' worker puts that window into its result list so the completion handler can close it. The class
' also removes a saved frame shape from the cached lists and exposes notifying properties for the
' second-glasses lists and the lens drawing.
Imports Cylarel.Midetec.Aplicacion.MediatorLib

Imports Cylarel.Midetec.Aplicacion.DAL
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Facturacion
Imports Cylarel.Midetec.Aplicacion.ModulosWeb.ServicesMiPerfil
Imports Cylarel.Midetec.Aplicacion.ModulosWeb

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras


Imports System.Data.EntityClient

Imports Cylarel.Midetec.ClassLibraryAlroza.DAL
Imports System.Windows.Threading
Imports System.Threading
Imports System.Windows.Controls.DataVisualization.Charting


Imports Cylarel.Midetec.Aplicacion.View.Lente


Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase


#Region "Propiedades Públicas"


    ''' <summary>
    ''' Asks the service to delete the shape for the order's client, frame brand and model. It then
    ''' removes the same entries from the cached lists, so the dropdowns match without a reload.
    ''' Codigo_Retorno receives the service code, and the local lists change only when that code is
    ''' 0.
    ''' </summary>
    Public Sub BorraMiBiselado(ByRef Codigo_Retorno As Integer, ByRef sMensajeError As String)
        Dim foL As clsForma = New clsForma
        foL.CLIENTE = pedido.CLIENTE
        foL.MARCA = pedido.CABFRM.MARCA
        foL.MONTURA = pedido.CABFRM.MODELO

        ' -9 is what Codigo_Retorno receives if AbrirVentanaEspera leaves iReturn unchanged.
        ' Because it is non-zero, it also skips the local cleanup.
        Dim iReturn As Integer = -9

        Utilidades.AbrirVentanaEspera(eServicios.eFormasBorrar, Resources.Strings.ventana_espera_borrar_forma, iReturn, sMensajeError, , , , , , , , pedido, , , , foL)

        Codigo_Retorno = iReturn

        If iReturn = 0 Then
            Dim listFORMAS_CTE As New List(Of clsZFORMAS_CTE)

            ' Keeps every entry except those that match client, brand and model all at once; the
            ' empty Then branch is the match case. Example: with entries A/M1 and A/M2, deleting
            ' A/M1 keeps only A/M2. The client is compared with Model.Cliente.CLIENTESAP, not with
            ' the pedido.CLIENTE sent in the request.
            For Each items As clsZFORMAS_CTE In Me.Model.listaMisBiselados.listFORMAS_CTE
                If items.KUNNR = Me.Model.Cliente.CLIENTESAP And
                                items.MARCA = pedido.CABFRM.MARCA And
                                items.ZMONTURA_T = pedido.CABFRM.MODELO Then

                Else
                    listFORMAS_CTE.Add(items)
                End If

            Next

            Me.Model.listaMisBiselados.listFORMAS_CTE = Nothing
            Me.Model.listaMisBiselados.listFORMAS_CTE = listFORMAS_CTE

            Dim listFORMAS_CTE_LIST As New List(Of clsZFORMAS_CTE_LIST)

            ' This list is filtered by brand and model only, so a matching entry is dropped
            ' whatever its client is.
            For Each items As clsZFORMAS_CTE_LIST In Me.Model.listaMisBiselados.listFORMAS_CTE_LIST
                If items.MARCA = pedido.CABFRM.MARCA And items.ZMONTURA_T = pedido.CABFRM.MODELO Then

                Else
                    listFORMAS_CTE_LIST.Add(items)
                End If

            Next

            Me.Model.listaMisBiselados.listFORMAS_CTE_LIST = Nothing
            Me.Model.listaMisBiselados.listFORMAS_CTE_LIST = listFORMAS_CTE_LIST

            ' The dropdowns are rebuilt only after both cached lists have been replaced, in the
            ' order Marcas, MonturaModelos, Calibres, Bisel.
            RefrescaListaMarcas()
            RefrescaListaMonturaModelos()
            RefrescaListaCalibres()
            RefrescaListaBisel()
        End If
    End Sub

#End Region


    Private _listaMarcasSegundaGafa As List(Of String)
    Private _listaModelosSegundaGafa As List(Of String)
    Private _listaCalibresSegundaGafa As List(Of String)
    Private _listaMonturasSegundaGafa As List(Of ValuePair)
    Private _listaBiselSegundaGafa As List(Of ValuePair)
    Private _listaOrientacionBiselSegundaGafa As List(Of ValuePair)

    ''' <summary>
    ''' Each setter raises OnPropertyChanged with a literal name. That name must match the property
    ''' name exactly, including the lower-case start of listaOrientacionBiselSegundaGafa, or
    ''' bindings will not see the change.
    ''' </summary>
    Public Property ListaMarcasSegundaGafa() As List(Of String)
        Get
            Return _listaMarcasSegundaGafa
        End Get
        Set(ByVal value As List(Of String))
            _listaMarcasSegundaGafa = value
            OnPropertyChanged("ListaMarcasSegundaGafa")
        End Set

    End Property

    Public Property ListaModelosSegundaGafa() As List(Of String)
        Get
            Return _listaModelosSegundaGafa
        End Get
        Set(ByVal value As List(Of String))
            _listaModelosSegundaGafa = value
            OnPropertyChanged("ListaModelosSegundaGafa")
        End Set


    End Property

    Public Property ListaCalibresSegundaGafa() As List(Of String)
        Get
            Return _listaCalibresSegundaGafa
        End Get
        Set(ByVal value As List(Of String))
            _listaCalibresSegundaGafa = value
            OnPropertyChanged("ListaCalibresSegundaGafa")
        End Set
    End Property

    Public Property ListaMonturasSegundaGafa() As List(Of ValuePair)
        Get
            Return _listaMonturasSegundaGafa
        End Get
        Set(ByVal value As List(Of ValuePair))
            _listaMonturasSegundaGafa = value
            OnPropertyChanged("ListaMonturasSegundaGafa")
        End Set
    End Property

    Public Property ListaBiselSegundaGafa() As List(Of ValuePair)
        Get
            Return _listaBiselSegundaGafa
        End Get
        Set(ByVal value As List(Of ValuePair))
            _listaBiselSegundaGafa = value
            OnPropertyChanged("ListaBiselSegundaGafa")
        End Set
    End Property

    Public Property listaOrientacionBiselSegundaGafa() As List(Of ValuePair)
        Get
            Return _listaOrientacionBiselSegundaGafa
        End Get
        Set(ByVal value As List(Of ValuePair))
            _listaOrientacionBiselSegundaGafa = value
            OnPropertyChanged("listaOrientacionBiselSegundaGafa")
        End Set
    End Property


    Private _CargarListaSegundaGafasCommand As RelayCommand
    ''' <summary>
    ''' The command is created on first read and reused afterwards, so every binding gets the same
    ''' instance, with ExecuteLoadData as its action and MiraTodo as its can-execute check.
    ''' </summary>
    Public ReadOnly Property CargarListaSegundaGafasCommand() As System.Windows.Input.ICommand
        Get
            If _CargarListaSegundaGafasCommand Is Nothing Then

                _CargarListaSegundaGafasCommand = New RelayCommand(AddressOf ExecuteLoadData, AddressOf MiraTodo)
            End If
            Return _CargarListaSegundaGafasCommand
        End Get
    End Property

    ''' <summary>
    ''' Fixed values with no setter and no change notification.
    ''' </summary>
    Public ReadOnly Property Precision() As Integer
        Get

            Return 100
        End Get
    End Property

    Public ReadOnly Property NumeroPuntos() As Integer
        Get

            Return 600
        End Get
    End Property

    ''' <summary>
    ''' Escala, the OD and OI mounting crosses and the OD and OI lens widgets each raise change
    ''' notification on set, with no validation.
    ''' </summary>
    Private _escala As Decimal
    Public Property Escala() As Decimal
        Get
            Return _escala
        End Get
        Set(ByVal value As Decimal)
            _escala = value
            OnPropertyChanged("Escala")
        End Set
    End Property

    Private _cruzMontajeOD As System.Windows.Point

    Public Property CruzMontajeOD() As System.Windows.Point
        Get
            Return _cruzMontajeOD
        End Get
        Set(ByVal value As System.Windows.Point)
            _cruzMontajeOD = value
            OnPropertyChanged("CruzMontajeOD")
        End Set
    End Property

    Private _cruzMontajeOI As System.Windows.Point
    Public Property CruzMontajeOI() As System.Windows.Point
        Get
            Return _cruzMontajeOI
        End Get
        Set(ByVal value As System.Windows.Point)

            _cruzMontajeOI = value
            OnPropertyChanged("CruzMontajeOI")
        End Set
    End Property

    Private _lentillaOD As LensWidget.lentilla
    Public Property LentillaOD() As LensWidget.lentilla
        Get
            Return _lentillaOD
        End Get
        Set(ByVal value As LensWidget.lentilla)
            _lentillaOD = value
            OnPropertyChanged("LentillaOD")
        End Set
    End Property


    Private _lentillaOI As LensWidget.lentilla
    Public Property LentillaOI() As LensWidget.lentilla
        Get
            Return _lentillaOI
        End Get
        Set(ByVal value As LensWidget.lentilla)
            _lentillaOI = value
            OnPropertyChanged("LentillaOI")
        End Set
    End Property

    ''' <summary>
    ''' Set to 1 by both comparison methods once a comparison order is loaded, and to 0 after a lens
    ''' is chosen or the comparison is cancelled.
    ''' </summary>
    Private _comparando As Integer

    Public Property comparando() As Integer
        Get
            Return _comparando
        End Get
        Set(ByVal value As Integer)
            _comparando = value
            OnPropertyChanged("comparando")
        End Set
    End Property

    ''' <summary>
    ''' Mediator sink that runs the comparison service for datosComparacion into a new
    ''' pedidoComparar. Success needs an OK code and a comparison return whose TYPE is not "E". On
    ''' every path, including a caught exception, bMuestraGraduacionResultante ends False.
    ''' </summary>
    <MediatorMessageSink("CompararLentes", ParameterType:=GetType(clsZES_OJO_INPUT))>
    Public Sub compararLentes(datosComparacion As clsZES_OJO_INPUT)

        Dim iReturn As Enumeraciones.eErrores
        Try
            Me.pedidoComparar = New clsPedido
            Dim listBapiRet = New List(Of clsBAPIRET1)
            Utilidades.AbrirVentanaEspera(eServicios.ePedidosComparar, Resources.Strings.ventana_espera_comparando_lentes, iReturn, , , , , , , , , pedido, , , , , , , , pedidoComparar, datosComparacion)


            ' On success, the comparison's return messages replace the main order's listTRETURN.
            If iReturn = Enumeraciones.eErrores.enumOK And pedidoComparar.cRETURN.TYPE <> "E" Then
                Me.pedido.listTRETURN = pedidoComparar.listTRETURN

                Me.pedidoComparar.preparaFormas()
                comparando = 1

                'cuando comparo una progresiva, la técnica no devuelve el valor del diámetro borde, 
                'luego hay que informarlo con el mismo valor que tiene en la página principal
                Try

                    If Me.pedido.listOJOOUT.Count > 1 Then
                        If pedido.listOJOOUT(0).ZOJO = "D" And pedido.listOJOOUT(0).JER_EDI_INET Is Nothing Then

                            Me.pedido.listOJOOUT(0).JER_EDI_INET = pedido.listOJOOUT(1).JER_EDI_INET
                            Me.pedido.listOJOOUT(0).DIAMETRO = pedido.listOJOOUT(1).DIAMETRO

                        ElseIf pedido.listOJOOUT(1).ZOJO = "D" And pedido.listOJOOUT(1).JER_EDI_INET Is Nothing Then
                            Me.pedido.listOJOOUT(1).JER_EDI_INET = pedido.listOJOOUT(0).JER_EDI_INET
                            Me.pedido.listOJOOUT(1).DIAMETRO = pedido.listOJOOUT(0).DIAMETRO
                        End If
                    ElseIf pedido.listOJOOUT.Count = 1 Then
                        'bug 1086 Siempre sale progresivo =X cuando se compara un pedido monofocal con un progresivo
                        ' Se modifica para que el valor del pedido comparar no venga informado a '' por defecto
                        'históricamente
                        ' ahora estoy teniendo el  mismo problema pero a la inversa; comparo un progresivo y 
                        'se informa solo progresivo laminar pero no progresivo =X
                        Dim ObjOjoOutput = New clsZES_OJO_OUTPUT
                        If pedido.listOJOOUT(0).ZOJO = "I" Then
                            ObjOjoOutput.JER_EDI_INET = pedido.listOJOOUT(0).JER_EDI_INET
                            ObjOjoOutput.DIAMETRO = pedido.listOJOOUT(0).DIAMETRO
                        End If

                    End If


                Catch ex As Exception

                End Try
            Else
                ' On failure, the main order's messages are cleared and replaced by a single
                ' entry: the comparison return, with the comparar_lentes text and ": " put before
                ' its message.
                Me.pedido.listTRETURN.Clear()
                pedidoComparar.cRETURN.MESSAGE = Resources.Strings.comparar_lentes & ": " & pedidoComparar.cRETURN.MESSAGE
                listBapiRet.Add(pedidoComparar.cRETURN)
                Me.pedido.listTRETURN = listBapiRet
            End If

            Me.Model.bMuestraGraduacionResultante = False

        Catch ex As Exception
            Me.Model.bMuestraGraduacionResultante = False
            MsgBox(ex.Message, , "ALROZA")
        End Try


    End Sub

    ''' <summary>
    ''' Runs the same comparison service for the precalibrated case, passing the main order's
    ''' right-eye input and True. iReturn starts at enumERROR, so only an explicit OK counts. Unlike
    ''' compararLentes, it checks only the code, leaves listTRETURN alone and also sets
    ''' workFlowComparador.
    ''' </summary>
    Public Sub comprararPrecalibrado()
        Dim iReturn As Enumeraciones.eErrores
        Try
            Me.pedidoComparar = New clsPedido
            iReturn = Enumeraciones.eErrores.enumERROR
            Utilidades.AbrirVentanaEspera(eServicios.ePedidosComparar, Resources.Strings.ventana_espera_comparando_lentes, iReturn, , , , , , , , , pedido, , , , , , , , pedidoComparar, pedido.ojoInDerecho, True)

            If iReturn = Enumeraciones.eErrores.enumOK Then
                Me.pedidoComparar.preparaFormas()
                comparando = 1
                workFlowComparador = True
            End If


        Catch ex As Exception
            MsgBox(ex.Message, , "ALROZA")
        End Try
    End Sub

    ''' <summary>
    ''' Mediator sink that starts elegirLente on a BackgroundWorker with the list [lente, frm], the
    ''' order elegirLente reads by index, then blocks in the modal progress window. The completion
    ''' event is delivered on the UI thread, so elegirLenteOK runs inside that modal loop and closes
    ''' the window.
    ''' </summary>
    <MediatorMessageSink("EligeLente", ParameterType:=GetType(String))>
    Public Sub eligeLente(lente As String)


        Dim params As New List(Of Object)
        Dim frm As New View.ProgressBar.VentanaProgreso(-1, Resources.Strings.ventana_espera_seleccion_lente)
        Dim bw As ComponentModel.BackgroundWorker

        bw = New System.ComponentModel.BackgroundWorker()
        AddHandler bw.DoWork, AddressOf elegirLente
        AddHandler bw.RunWorkerCompleted, AddressOf elegirLenteOK
        params.Add(lente)
        params.Add(frm)
        bw.RunWorkerAsync(params)

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' args.Result is the list built in elegirLente, and its first item is the progress window.
    ''' After closing it, workFlowComparador is cleared for either choice.
    ''' </summary>
    Public Function elegirLenteOK(ByVal o As Object, ByVal args As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim res = args.Result

        Dim win As Windows.Window = res(0)

        win.Close()
        workFlowComparador = False

        Return True

    End Function


    ''' <summary>
    ''' Runs on the worker thread. "L1" keeps the main order and discards the comparison. "L2" loads
    ''' the comparison order into the dropdowns and sets bVieneDeComparar. Any other value only
    ''' clears bVieneDeComparar. The window goes into Result first, so the completion handler can
    ''' close it in every case.
    ''' </summary>
    Public Function elegirLente(ByVal o As Object, ByVal args As System.ComponentModel.DoWorkEventArgs)
        Dim f = args.Argument
        Dim lente As String
        Dim win As Windows.Window = f(1)

        args.Result = New List(Of Object)
        args.Result.add(win)

        lente = args.Argument(0)

        Me.Model.bVieneDeComparar = False
        If lente = "L1" Then

            ' bMuestraGraduacionResultante takes the position-of-use flag of the chosen order:
            ' bDatosPosicionUsoEnPrincipal for L1, bDatosPosicionUsoEnComparar for L2.
            If Me.Model.bDatosPosicionUsoEnPrincipal Then
                Me.Model.bMuestraGraduacionResultante = (True)
            Else
                Me.Model.bMuestraGraduacionResultante = (False)
            End If
            Me.pedidoComparar = New clsPedido
            Me.pedidoComparar.preparaFormas()
            Me.comparando = 0

        ElseIf lente = "L2" Then
            If Me.Model.bDatosPosicionUsoEnComparar Then
                Me.Model.bMuestraGraduacionResultante = (True)
            Else
                Me.Model.bMuestraGraduacionResultante = (False)
            End If
            Me.Model.bVieneDeComparar = True
            ' pedidoComparar is passed to rellenaValoresDesplegables before it is replaced below.
            ' Swapping these steps would load the new, empty order instead.
            Me.rellenaValoresDesplegables(Me.pedidoComparar, False)
            Me.comparando = 0

            Me.pedidoComparar = New clsPedido
            Me.pedidoComparar.preparaFormas()
            Me.bMiraSiPedidoEsMaximaAPartirJerga()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Drops the comparison without touching the main order; datosComparacion is not used.
    ''' </summary>
    <MediatorMessageSink("CancelarComparacion", ParameterType:=GetType(clsZES_OJO_INPUT))>
    Public Sub cancelarComparacion(datosComparacion As clsZES_OJO_INPUT)

        Me.pedidoComparar = New clsPedido
        Me.pedidoComparar.preparaFormas()
        Me.comparando = 0

    End Sub

    <MediatorMessageSink("GetPedido", ParameterType:=GetType(clsPedido))>
    Public Sub CargaPedido(pedidoToLoad As clsPedido)

        ' An order of one eye (from the basket) takes the other eye blank, so it can be typed.
        pedidoToLoad.completaOjos()

        ' For orders with ORIGEN_DATOS "B" and SERVIR_GAFA "X", the second-glasses frame list is
        ' loaded only while it is still empty. A failure there is ignored and the order still
        ' loads.
        If pedidoToLoad.CABFRM.ORIGEN_DATOS = "B" And pedidoToLoad.CABIN.SERVIR_GAFA = "X" Then
            If Me.Model.listaMarcaMonturasSegundaGafa.Count = 0 Then
                Try
                    CargaMonturasSegundaGafa()
                Catch ex As Exception

                End Try

            End If

        End If

        CargaPedidoEnSegundoPlano(pedidoToLoad)


    End Sub

    ''' <summary>
    ''' The Integer argument only fits the mediator message signature and is not used.
    ''' </summary>
    <MediatorMessageSink("RecargaListas", ParameterType:=GetType(Integer))>
    Public Sub RecargaListasDeNuevo(iEspera As Integer)

        InicializaListas()

    End Sub

   
    ''' <summary>
    ''' iNada is not used; the recalculation is always called with "D".
    ''' </summary>
    <MediatorMessageSink("RecargaListaLentes", ParameterType:=GetType(Integer))>
    Public Sub recargaListaLentes2(iNada As Integer)

        'llamada a la calculadora
        ReCalculaListaLentes("D")

    End Sub

    ''' <summary>
    ''' Keeps only the basket entries whose order TOKEN differs, building a new list instead of
    ''' removing items inside the loop. bSemaforo is reset after the list is swapped and before the
    ''' basket is persisted. An unknown TOKEN keeps every entry, and the basket is still persisted.
    ''' </summary>
    <MediatorMessageSink("BorraPedidoEnCesta", ParameterType:=GetType(String))>
    Public Sub borraPedidoEnCesta(TOKEN As String)

        TomarSemaforo()

        Dim listaPedidosCesta = New List(Of clsPedidoEnCesta)
        For Each item As clsPedidoEnCesta In Me.Model.listaPedidosCesta
            If item.pedido.TOKEN <> TOKEN Then
                listaPedidosCesta.Add(item)
            End If
        Next

        Me.Model.listaPedidosCesta = listaPedidosCesta
        bSemaforo = False

        Utilidades.PersistenciaCestaPedidos()

    End Sub

    ''' <summary>
    ''' params holds [pedidoToLoad, changeWorkFlow, frm], the order recargaPedido reads by index.
    ''' The progress text replaces {0} with the order's VBELN. ShowDialog blocks until
    ''' recargaPedidoOK closes the window.
    ''' </summary>
    Private Sub CargaPedidoEnSegundoPlano(pedidoToLoad As clsPedido, Optional ByVal changeWorkFlow As Boolean = True)


        Dim params As New List(Of Object)
        Dim frm As New View.ProgressBar.VentanaProgreso(-1, Resources.Strings.ventana_espera_carga_pedido.Replace("{0}", pedidoToLoad.VBELN))
        Dim bw As ComponentModel.BackgroundWorker

        bw = New System.ComponentModel.BackgroundWorker()
        AddHandler bw.DoWork, AddressOf recargaPedido
        AddHandler bw.RunWorkerCompleted, AddressOf recargaPedidoOK
        params.Add(pedidoToLoad)
        params.Add(changeWorkFlow)
        params.Add(frm)
        bw.RunWorkerAsync(params)

        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Result holds [changeWorkFlow, window], plus an exception at index 2 when loading failed, so
    ''' Count &gt; 2 means there is an error to show. The window is closed first. MainWorkFlow goes
    ''' back to 0 only when requested, and the REALIZARPEDIDO workflow change is sent even after an
    ''' error.
    ''' </summary>
    Public Function recargaPedidoOK(ByVal o As Object, ByVal args As System.ComponentModel.RunWorkerCompletedEventArgs)
        Dim res = args.Result

        Dim changeWorkFlow As Boolean = res(0)
        Dim win As Windows.Window = args.Result(1)

        win.Close()
        If res.Count > 2 Then
            MsgBox(res(2).Message, , "ALROZA")
        End If
        If changeWorkFlow Then
            MainWorkFlow = 0
        End If
        Mediator.NotifyColleagues("ChangeWorkFlow", CInt(VistasWF.REALIZARPEDIDO))

        Return True

    End Function

    Public Function recargaPedido(ByVal o As Object, ByVal args As System.ComponentModel.DoWorkEventArgs)




        ' _lecturasTrazador is reset to an empty list before the new order fills the view model.
        Me._lecturasTrazador = New List(Of clsLecturasTrazador)


        Dim f = args.Argument
        Dim pedidoToLoad As clsPedido = f(0)

        Dim changeWorkflow As Boolean = f(1)
        Dim win As Windows.Window = f(2)

        args.Result = New List(Of Object)
        args.Result.add(changeWorkflow)
        args.Result.add(win)

        ' Exceptions are caught and added to Result rather than thrown, so the completion handler
        ' still receives the window to close and can show the message.
        Try
            rellenaValoresDesplegables(pedidoToLoad, changeWorkflow)
        Catch ex As Exception
            args.Result.add(ex)
        End Try


        Return True

    End Function

    ''' <summary>
    ''' Returns False after showing a warning when mounting data is required but missing. "C" in
    ''' PRECALIBRADO skips all checks. Otherwise the checks run only if CABIN.BISEL,
    ''' CABIN.MOD_ESPESORES or PRECALIBRADO has a value, or bEsMaxima is set. Each eye with a valid
    ''' recipe then needs both ALTURA and DIST_NP. Example: BISEL "X", a valid OD and an empty
    ''' ALTURA_OD give False; with no trigger values the result is True.
    ''' </summary>
    Private Function MiraSiFaltanDatosMontaje() As Boolean
        If pedido.PRECALIBRADO = "C" Then
            Return True
        End If

        If Not String.IsNullOrEmpty(pedido.CABIN.BISEL) Or
            Not String.IsNullOrEmpty(pedido.CABIN.MOD_ESPESORES) Or
            Not String.IsNullOrEmpty(pedido.PRECALIBRADO) Or
            pedido.bEsMaxima Then
            'para calcular la distancia al bisel
            If recetaValida("OD") And (String.IsNullOrEmpty(pedido.CABFRM.ALTURA_OD) Or String.IsNullOrEmpty(pedido.CABFRM.DIST_NP_OD)) Then
                MsgBox(Resources.Strings.aviso_faltan_datos_para_montaje, , "ALROZA")
                Return False
            End If
            ' The OI eye is checked only after the OD eye has passed, so at most one warning
            ' appears.
            If recetaValida("OI") And (String.IsNullOrEmpty(pedido.CABFRM.ALTURA_OI) Or String.IsNullOrEmpty(pedido.CABFRM.DIST_NP_OI)) Then
                MsgBox(Resources.Strings.aviso_faltan_datos_para_montaje, , "ALROZA")
                Return False
            End If
        End If
        Return True

    End Function

End Class
End Namespace
