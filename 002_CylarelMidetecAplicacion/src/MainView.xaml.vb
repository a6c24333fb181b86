' Main window of the ordering application. The constructor only builds the XAML tree, and
' IniciaDespuesDeNew must be called next: it sets the Model field, creates each tab's view model,
' starts the threads that restore persisted baskets, and picks the starting tab, all before Loaded
' and the handlers read them. Shared state lives in the ModelLocator singleton, including the
' order basket, its loader threads and the help text each tab writes when it gains focus. After
' the second basket step, MuestraFrmFinalCestaPaso2 hands its parameters through the dispatcher to
' CreaFrmCesta, which shows the summary, offers printing and pickups, then keeps only unsent
' orders and persists them. Close and log-out both confirm first, refuse to leave while the basket
' holds orders, and save pending favourites and banner state.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Timers
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Button
Imports System.Windows.Media
Imports System.Windows.Media.Imaging
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Navegacion
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.View.Inicio
Imports Cylarel.Midetec.Aplicacion.View.Pedido
Imports Cylarel.Midetec.Aplicacion.View.PedidosRealizados
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.Aplicacion.View.ProgressBar

Public Class MainView

#Region "DECLARACIONES"

    ''' <summary>
    ''' Assigned from the ModelLocator singleton in IniciaDespuesDeNew; every handler below that
    ''' reads Model depends on that call having run first.
    ''' </summary>
    Private Model As Model.ModelLocator

    ''' <summary>
    ''' Public timer owned by this window; the Closing handler stops the ModelLocator's tTimer, not
    ''' this one.
    ''' </summary>
    Public tTimer As New System.Timers.Timer()
    Private WithEvents tTimerBanners As System.Timers.Timer

    ''' <summary>
    ''' Lets the password-change notice in MainView_Activated appear only once, because Activated
    ''' fires again each time the window regains focus.
    ''' </summary>
    Private esPrimeraVez As Object = True

    ''' <summary>
    ''' Win32 call that returns a nonzero path length only on 64-bit Windows and 0 on 32-bit
    ''' systems; abrirIndobisel uses it only to pick the 64-bit download.
    ''' </summary>
    Private Declare Function GetSystemWow64Directory Lib "Kernel32.dll" Alias _
    "GetSystemWow64DirectoryA" (ByVal lpBuffer As String, ByVal uSize As Integer) As Integer
    ''' <summary>
    ''' Captured in the constructor and sent as the session start time in the usage records written
    ''' on close and on log-out.
    ''' </summary>
    Private dtHoraIniciMainView As Date
    ''' <summary>
    ''' Kept in a field so closeVentanaConfigEmail, raised by the view model's RequestClose event,
    ''' can reach the open dialog.
    ''' </summary>
    Private ventanaConfigEmail As PopupRegistrarEmail
    ''' <summary>
    ''' Kept in a field for the same reason, so closeMailPopup can close the suggestions dialog.
    ''' </summary>
    Private popupMail As PopupMail

#End Region

#Region "FUNCIONES Y MÉTODOS"

    ''' <summary>
    ''' Reads AreaVenta from the ModelLocator, so the singleton must already hold the sales area
    ''' when the window is created; the rest of the setup is left to IniciaDespuesDeNew.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        dtHoraIniciMainView = Now()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        If Aplicacion.Model.ModelLocator.GetInstance().AreaVenta.ORG_VENTA <> "0803" Then
            btnMarketingBox.Visibility = Visibility.Collapsed
        Else
            btnMarketingBox.Visibility = Visibility.Collapsed
        End If

    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: FFS-mode screen configuration, basket restore threads, view
    ''' models, logo and guide flags, then the offer download and the final tab choice. The oHilo
    ''' parameter is not read in this body.
    ''' </summary>
    Public Sub IniciaDespuesDeNew(Optional ByRef oHilo As System.Threading.Thread = Nothing)

        Model = Aplicacion.Model.ModelLocator.GetInstance()
        ' In FFS mode the screen configuration table has to be loaded before its tab is built, so
        ' it is fetched behind a wait window first.
        If Me.Model.Mode = "ALROZAFFS" Then

            'SEGUNDO LEEMOS LA TABLA DE CONFIGURACION DE PANTALLAS DE FFS
            Dim sEspere As String
            sEspere = Aplicacion.Resources.Strings.configuracion

            Dim ERROR_AG As Integer = 0
            Dim oTablasFFS As New clsConsultaTablasFFS
            Dim dtTabla As New DataTable
            ' The wait window with frmVentanaEspera5 fills oTablasFFS; the next lines read
            ' oTablasFFS.oDataTable right after, so the table is expected to be ready when this
            ' call returns.
            AbrirVentanaEspera(Enumeraciones.eVentanasEspera.frmVentanaEspera5,
                                   sEspere, ERROR_AG, "", Nothing, Nothing, Nothing, Nothing, "",
                                   Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "",
                                   Nothing, Nothing, False, Nothing, "", "", "", "", "",
                                   oTablasFFS, Nothing, Nothing, Nothing)
            Me.Model.TablaConfiguracionPantallasFFS = oTablasFFS.oDataTable
            Call Utilidades.LeeRutaPrintingOTFFS()
            ' The FFS configuration tab is built in code and appended with Items.Add, so it lands
            ' after every XAML tab and leaves their workflow indexes unchanged.
            Dim viewConfiguracionFFS As New View.ConfiguracionFFS.ConfiguracionFFSView
            AddHandler viewConfiguracionFFS.IsVisibleChanged, AddressOf viewConfiguracionFFS_IsVisibleChanged
            MainTab.Items.Add(New TabItem With {.Name = "TabConfiguracionFFS", .Header = "Configuración FFS", .Content = viewConfiguracionFFS})
        End If

        ' The two event log entries bracket the start of the restore threads, not their
        ' completion.
        LogAlroza.EscribirEventLog("Antes de persistencia", "")
        Try

            ' The basket restore runs on its own thread so startup does not wait for it; the Try
            ' only catches a failure to create or start the thread, not exceptions raised inside
            ' recuperaPersistenciaCestaPedidos.
            Dim thPedidosEscaparate As New System.Threading.Thread(AddressOf recuperaPersistenciaCestaPedidos)
            thPedidosEscaparate.Start()

        Catch ex As Exception

        End Try

        Try

            ' The returns basket is restored the same way, on a separate thread, with the same
            ' limit on what the Try can catch.
            Dim thDevoluciones As New System.Threading.Thread(AddressOf recuperaPersistenciaCestaDevoluciones)
            thDevoluciones.Start()


        Catch ex As Exception

        End Try

        LogAlroza.EscribirEventLog("Despues de persistencia", "")


        ' The "SOLNELOR" mode changes the branding: its own title, no main logo and no social
        ' network buttons. Its logo is loaded from resources further down.
        If Me.Model.Mode = "SOLNELOR" Then

            Me.Title = "SOLNELORNet"
            imgLogo.Visibility = Visibility.Collapsed

            btnFB.Visibility = Visibility.Collapsed
            btnIN.Visibility = Visibility.Collapsed
            btnLN.Visibility = Visibility.Collapsed

        End If

        ' DataContext is typed Object, so the calls to view, RegisterMediator and ChangeWorkFlow
        ' are late-bound under Option Strict Off, and a misspelt member fails only at run time.
        DataContext = New ViewModel.ViewModelMainView
        DataContext.view = Me
        ' WPF bindings format dates and numbers with en-US unless Language is set, so it is taken
        ' from the current culture here.
        Language = System.Windows.Markup.XmlLanguage.GetLanguage(System.Globalization.CultureInfo.CurrentCulture.Name)
        DataContext.RegisterMediator()

        ' Each tab view gets a fresh view model. The ones also stored in Model (orders, returns,
        ' GalleRen) are how other code reaches those tabs through the singleton.
        viewInicio.DataContext = New ViewModel.ViewModelInicioView
        viewPedido.DataContext = New ViewModel.ViewModelPedido
        ' ParentWindow is set before RegisterMediator, so the order view model already has its
        ' owner window when it registers.
        viewPedido.DataContext.ParentWindow = Me


        viewPedido.DataContext.RegisterMediator()

        viewMisPedidos.DataContext = New ViewModel.ViewModelPedidos
        Me.Model.DataContextMisPedidos = DirectCast(viewMisPedidos.DataContext, ViewModel.ViewModelPedidos)


        viewDevoluciones.DataContext = New ViewModel.ViewModelDevoluciones
        Me.Model.DataContextDevolucionesView = DirectCast(viewDevoluciones.DataContext, ViewModel.ViewModelDevoluciones)


        viewMisRecetas.DataContext = New ViewModel.ViewModelRecetas
        viewMisRecetas.DataContext.ParentWindow = Me


        viewConfiguracion.DataContext = New ViewModel.ViewModelConfiguracion

        ' Workflow indexes follow the tab order in MainTab, as MainView_Activated shows.
        If Model.Cliente.TIPO = "1" Then
            ' Client type "1" is sent to the placed-orders tab here.
            DataContext.ChangeWorkFlow(CInt(VistasWF.PEDIDOSREALIZADOS))
        End If


        viewConfiguracion.DataContext.RegisterMediator()
        ' The GalleRen view model is created after the configuration one registers and is
        ' published to Model on the next line.
        viewGalleRen.DataContext = New ViewModel.ViewModelGalleRen

        Me.Model.DataContextGalleRen = DirectCast(viewGalleRen.DataContext, ViewModel.ViewModelGalleRen)

        If Model.Mode = "SOLNELOR" Then
            ' WPF compiles embedded resources into the "<assembly>.g" resource set with lower-case
            ' relative paths as keys, which is why the key below is written in lower case and
            ' looked up with ignoreCase set.
            Dim img = New BitmapImage()
            img.BeginInit()
            Dim rm As System.Resources.ResourceManager
            rm = New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + ".g", System.Reflection.Assembly.GetExecutingAssembly())
            Dim resourceSet As System.Resources.ResourceSet = rm.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)

            img.StreamSource = DirectCast(resourceSet.GetObject("resources/assets/logo-solnelor.jpg", True), Stream)
            img.EndInit()
            LogoCylarelMini.Source = img

        End If


        ' On the very first run the promotions guide is hidden and the stored flag is set to "N",
        ' so every later run reads the user's saved choice instead.
        Me.Model.EsPrimeraVezGuiaPromociones = ConfiguracionDAO.GetESPRIMERAVEZGUIAPROMOCIONES()
        If Me.Model.EsPrimeraVezGuiaPromociones Then
            Me.Model.VerGuiaPromociones = False
            ConfiguracionDAO.updateESPRIMERAVEZGUIAPROMOCIONES("N")
        Else
            Me.Model.VerGuiaPromociones = ConfiguracionDAO.GetVerGuiaPromociones()
        End If


        Dim sMsgError As String = ""
        Dim sError As String = ""
        Dim sCodError As String = ""

        'DESCARGAMOS LAS OFERTAS EN BACKGROUND
        Dim eError As eErrores = eErrores.enumERROR
        ' Offers are downloaded after all view models exist. ChangeWorkFlow(0) then selects
        ' workflow index 0, the first tab in MainTab.
        Me.Model.descargarOferta()
        DataContext.ChangeWorkFlow(0)
    End Sub

    ''' <summary>
    ''' Expects aParams(0) to be the summary text and aParams(1) a Boolean that enables printing and
    ''' pickups. BeginInvoke queues CreaFrmCesta on the UI thread and returns without waiting, so
    ''' this method may be called from any thread.
    ''' </summary>
    Sub MuestraFrmFinalCestaPaso2(ByVal oListaParams As List(Of Object))

        Dim aParams As Array = oListaParams.ToArray
        ' The array is wrapped in an Object() so BeginInvoke passes it as CreaFrmCesta's single
        ' argument instead of spreading its items as separate arguments.
        Me.Dispatcher.BeginInvoke(New CreaFrmCestaDelegate(AddressOf CreaFrmCesta), System.Windows.Threading.DispatcherPriority.Normal, New Object() {aParams})


    End Sub


    Private Delegate Sub CreaFrmCestaDelegate(ByVal aParams As Array)

    ''' <summary>
    ''' Shows the sent-orders summary until the user accepts, handles pickups for assembly orders,
    ''' then removes the sent orders from the basket and saves what remains.
    ''' </summary>
    Private Sub CreaFrmCesta(ByVal aParams As Array)

        Dim sMsgError As String = ""

        ' sMsgError is empty, so the message shown is just aParams(0) converted to a string.
        Dim sMsg As String = sMsgError & aParams(0)
        Dim bEsBusquedaPorNombre As Boolean
        bEsBusquedaPorNombre = aParams(1)
        Dim MsgBox1 As PopUpMsgBoxGeneral2
        ' Each round builds a new dialog because a closed WPF window cannot be shown again. "D"
        ' (print) prints and shows the summary again, "C" ends the loop, and any other value loops
        ' again.
        While True
            MsgBox1 = New PopUpMsgBoxGeneral2
            MsgBox1.TituloVentana.Content = Aplicacion.Resources.Strings.resumen_pedidos_enviados
            MsgBox1.txtTextoMsgBox.Height = 200
            MsgBox1.btnIzqdo.Visibility = Visibility.Collapsed
            MsgBox1.btnDcho.Visibility = Visibility.Collapsed
            ' The print button is offered only when aParams(1) is True; otherwise only the accept
            ' button is visible.
            If bEsBusquedaPorNombre = True Then
                MsgBox1.btnDcho.Visibility = Visibility.Visible
                MsgBox1.btnDcho.Content = Aplicacion.Resources.Strings.imprimir
            End If
            MsgBox1.btnCentral.Content = Aplicacion.Resources.Strings.aceptar
            MsgBox1.txtTextoMsgBox.Text = sMsg
            MsgBox1.txtTextoMsgBox.HorizontalAlignment = HorizontalAlignment.Stretch
            MsgBox1.txtTextoMsgBox.HorizontalContentAlignment = HorizontalAlignment.Stretch
            Dim iRes As Object = False
            MsgBox1.Owner = Me


            iRes = MsgBox1.ShowDialog()
            If MsgBox1.sBotonSeleccionado = "D" Then


                Dim oViewModelEnviarPedido As New ViewModelEnviarPedido


                ' Only orders sent in this step with MONTAJE "X" are printed, each through its own
                ' throw-away ViewModelEnviarPedido.
                For Each oPedido In Model.listaPedidosCesta
                    If oPedido.enviadoEnPaso2 = True And oPedido.pedido.CABIN.MONTAJE = "X" Then

                        oViewModelEnviarPedido = New ViewModelEnviarPedido
                        oViewModelEnviarPedido.pedido = oPedido.pedido
                        oViewModelEnviarPedido.ImprimirPedido()
                        oViewModelEnviarPedido = Nothing


                    End If
                Next

            ElseIf MsgBox1.sBotonSeleccionado = "C" Then
                MsgBox1.Close()

                Exit While
            End If
            MsgBox1.Close()
        End While
        MsgBox1 = Nothing

        ' Pickups are offered only when aParams(1) is True and the configuration has FLAG_RECOGIDA
        ' "X". With aParams(1) True and no pickup flag, the call-center notice below is shown
        ' instead.
        If bEsBusquedaPorNombre = True And Model.DatosConfig.DETALLES.FLAG_RECOGIDA = "X" Then

            Dim listPedidosOrgClientesMontaje As New List(Of String)
            Dim OrgCliente As String = ""
            Dim Destinatario As String = ""
            Dim mensajeRecogida As String = ""

            ' Only orders with MONTAJE "X" reach the pickup logic; the empty Then branch skips
            ' every other order.
            For Each oPedido In Model.listaPedidosCesta
                If oPedido.pedido.CABIN.MONTAJE <> "X" Then

                Else
                    If listPedidosOrgClientesMontaje.Contains(oPedido.pedido.CABIN.KUNNR) = False Then
                        listPedidosOrgClientesMontaje.Add(oPedido.pedido.CABIN.KUNNR)
                    End If


                    If oPedido.pedido.CABIN.KUNNR <> oPedido.pedido.CABIN.KUNWE Then
                        If listPedidosOrgClientesMontaje.Contains(oPedido.pedido.CABIN.KUNWE) = False Then
                            listPedidosOrgClientesMontaje.Add(oPedido.pedido.CABIN.KUNWE)
                        End If

                    End If


                    ' If both the recipient and the requester already have a pickup number,
                    ' nothing is asked. Otherwise the dialog offers a radio button only for each
                    ' side that still lacks one.
                    If String.IsNullOrEmpty(oPedido.pedido.numPedidoRecogidaDestinatario) = False And String.IsNullOrEmpty(oPedido.pedido.numPedidoRecogidaSolicitante) = False Then

                    Else

                        Dim oMsgBox = New PopUpMsgBoxGeneral
                        oMsgBox.txtTextoMsgBox.Text = Aplicacion.Resources.Strings.desea_recogida
                        oMsgBox.stkSelecDestRecogida.Visibility = Visibility.Visible
                        If String.IsNullOrEmpty(oPedido.pedido.numPedidoRecogidaDestinatario) Then
                            oMsgBox.rdbDestinatario.Visibility = Visibility.Visible
                            ' The label comes from the first recipient whose CLIENTE matches
                            ' KUNWE, for example "KUNWE (NOMBRE CIUDAD)". If none matches, the
                            ' radio button keeps its XAML content and stays unchecked.
                            For Each dest As ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA In Model.AreaVenta.listDESTINATARIOS
                                If dest.CLIENTE = oPedido.pedido.CABIN.KUNWE Then
                                    oMsgBox.rdbDestinatario.Content = oPedido.pedido.CABIN.KUNWE & " (" & dest.NOMBRE & " " & dest.CIUDAD & ")"
                                    oMsgBox.rdbDestinatario.IsChecked = True

                                    Exit For
                                End If
                            Next
                        Else
                            oMsgBox.rdbDestinatario.Visibility = Windows.Visibility.Collapsed
                        End If

                        ' The requester option is filled the same way, matching KUNNR against the
                        ' recipient list.
                        If String.IsNullOrEmpty(oPedido.pedido.numPedidoRecogidaSolicitante) Then
                            oMsgBox.rdbSolicitante.Visibility = Visibility.Visible
                            For Each dest As ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA In Model.AreaVenta.listDESTINATARIOS

                                If dest.CLIENTE = oPedido.pedido.CABIN.KUNNR Then
                                    oMsgBox.rdbSolicitante.Content = oPedido.pedido.CABIN.KUNNR & " (" & dest.NOMBRE & " " & dest.CIUDAD & ")"
                                    oMsgBox.rdbSolicitante.IsChecked = True
                                    Exit For
                                End If
                            Next

                        Else
                            oMsgBox.rdbSolicitante.Visibility = Windows.Visibility.Collapsed
                        End If
                        oMsgBox.txtTextoMsgBox.Text = Aplicacion.Resources.Strings.desea_recogida
                        oMsgBox.btnCentral.Visibility = System.Windows.Visibility.Collapsed
                        oMsgBox.btnIzqdo.Visibility = Windows.Visibility.Visible
                        oMsgBox.btnIzqdo.Content = "SI"
                        oMsgBox.btnDcho.Visibility = Windows.Visibility.Visible
                        oMsgBox.btnDcho.Content = "NO"
                        oMsgBox.Owner = Me
                        oMsgBox.ShowDialog()
                        Dim sValorBotonPulsado = oMsgBox.sBotonSeleccionado
                        Dim sMsgResultado As String = ""
                        ' "I" is the left button, labelled "SI" above; the "NO" button skips the
                        ' request.
                        If sValorBotonPulsado = "I" Then

                            Dim error_sol As eErrores = eErrores.enumERROR
                            sMsgResultado = ""
                            Dim numCliente As String = ""
                            ' The recipient check runs last, so if both radio buttons report
                            ' checked the recipient's number wins; if neither is checked,
                            ' numCliente stays empty.
                            If oMsgBox.rdbSolicitante.IsChecked = True Then
                                numCliente = oPedido.pedido.CABIN.KUNNR
                            End If
                            If oMsgBox.rdbDestinatario.IsChecked = True Then
                                numCliente = oPedido.pedido.CABIN.KUNWE
                            End If

                            ' The result text comes back in sMsgResultado whether the call
                            ' succeeds or fails; only on enumOK is the packaging reminder added.
                            error_sol = ServicioPedidos.SolicitarRecogida("M", sMsgResultado, "I", numCliente)

                            If error_sol = eErrores.enumOK Then
                                MsgBox("Recogida Montaje:" & vbCr & sMsgResultado & vbCr & vbCr & _
                                              "Recuerde escribir en el exterior del paquete la palabra ""MONTAJE""")
                            Else
                                MsgBox("Recogida Montaje:" & vbCr & sMsgResultado)
                            End If

                        End If

                    End If
                End If
            Next
        ElseIf bEsBusquedaPorNombre = True Then
            ' This local named MsgBox hides the MsgBox function for the rest of the block; the
            ' notice is shown without an Owner.
            Dim MsgBox = New PopUpMsgBoxGeneral
            MsgBox.txtTextoMsgBox.Text = Aplicacion.Resources.Strings.aviso_si_quiere_recogida_llamar_ATC
            MsgBox.btnCentral.Visibility = Visibility.Visible
            MsgBox.btnIzqdo.Visibility = Visibility.Collapsed
            MsgBox.btnCentral.Content = Aplicacion.Resources.Strings.aceptar
            MsgBox.btnDcho.Visibility = Visibility.Collapsed
            MsgBox.ShowDialog()
        End If


        ' A new list is built instead of removing items inside For Each, which would throw because
        ' the collection would change during enumeration.
        Dim listaPedidosCesta2 As New List(Of clsPedidoEnCesta)


        For Each oPedido In Model.listaPedidosCesta
            If oPedido.enviadoEnPaso2 Then
            Else
                listaPedidosCesta2.Add(oPedido)


            End If
        Next

        Model.listaPedidosCesta = listaPedidosCesta2
        ' HayMontajeEnCesta is recalculated from the remaining orders: True if any of them still
        ' has MONTAJE "X", otherwise False.
        Model.HayMontajeEnCesta = False
        For Each oPedido As ClassLibraryAlroza.EntidadesAlroza.clsPedidoEnCesta In Model.listaPedidosCesta
            If oPedido.pedido.CABIN.MONTAJE = "X" Then
                Model.HayMontajeEnCesta = True
            End If
        Next
        ' Saves the reduced basket so the persisted copy matches Model.listaPedidosCesta.
        PersistenciaCestaPedidos()

    End Sub

    Private Sub subCargarOferta()
        tTimer.Stop()
    End Sub
    ''' <summary>
    ''' Setting DialogResult closes the modal dialog, which lets ShowDialog in MainView_Loaded
    ''' return; the field is then cleared.
    ''' </summary>
    Private Sub closeVentanaConfigEmail()
        ventanaConfigEmail.DialogResult = True
        ventanaConfigEmail = Nothing
    End Sub

    ''' <summary>
    ''' Runs on every activation but acts only once, and only while the window is visible and the
    ''' model says the password must change. After the notice, it opens the configuration tab.
    ''' </summary>
    Private Sub MainView_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Model.bTieneQueCambiarContrasenya And Me.IsVisible = True And esPrimeraVez Then
            esPrimeraVez = False
            Dim MsgBox = New PopUpAvisoGenerico
            MsgBox.Width = 400
            MsgBox.Height = 220
            MsgBox.cbxNoVolveraMostrar.Visibility = Visibility.Hidden
            MsgBox.txtNotificacion.Text = Aplicacion.Resources.Strings.notificacion.ToUpper
            MsgBox.txtNotificacion.Visibility = Visibility.Visible
            MsgBox.txtTextoMsgBox.Foreground = Brushes.Black
            MsgBox.txtTextoMsgBox.Text = Aplicacion.Resources.Strings.aviso_cambio_contraseña_alroza
            MsgBox.btnDcho.Visibility = Visibility.Collapsed
            MsgBox.btnIzqdo.Visibility = Visibility.Collapsed
            MsgBox.btnCentral.Content = Aplicacion.Resources.Strings.aceptar
            MsgBox.ShowDialog()

            ' The index is the position of "TabConfiguracion" in MainTab.Items. If it is the sixth
            ' tab, i ends at 5; if no tab has that name, i equals the number of tabs.
            Dim i = 0
            For Each tabitm As TabItem In MainTab.Items
                If tabitm.Name = "TabConfiguracion" Then
                    Exit For
                Else
                    i = i + 1
                End If
            Next
            DataContext.ChangeWorkFlow(i)
        End If

    End Sub

    ''' <summary>
    ''' Stops configuration change tracking, deletes the invoice PDFs and the client's avatar from
    ''' FolderAlroza, then stops the model's timer.
    ''' </summary>
    Private Sub MainView_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        ViewConfiguracion.ConfigurationView.viewConfiguracion.debeMirarCambios = False

        Try
            viewGalleRen.viewFacturacion = Nothing

            ' Each PDF has its own Try, so one locked file does not stop the others. If GetFiles
            ' itself throws, for example because the folder is missing, the avatar deletion is
            ' skipped and the error is logged.
            For Each fichero As String In IO.Directory.GetFiles(FolderAlroza(), "FAC-20*.pdf")
                Try
                    IO.File.Delete(fichero)

                Catch ex As Exception
                End Try
            Next

            ' For client 12345 this is FolderAlroza()\avatar12345.png.
            Dim sRutaAvatar = FolderAlroza() & "\avatar" & Model.AreaVenta.datosCliente.CLIENTE & ".png"
            IO.File.Delete(sRutaAvatar)

        Catch ex As Exception
            LogAlroza.EscribirEventLog(ex.Message & ".(Error al eliminar fichero avatar", "MainView_Closing")
        End Try

        ' The timer is stopped outside the Try, so it stops even when the file cleanup fails.
        Aplicacion.Model.ModelLocator.GetInstance.tTimer.Stop()
        Aplicacion.Model.ModelLocator.GetInstance.tTimer.Enabled = False

    End Sub


    Private Sub MainView_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged

    End Sub

    ''' <summary>
    ''' Publishes the main view model to Model and makes this window the owner of wait windows. It
    ''' then adapts the tabs to the client type and mode, may require a contact email, and loads the
    ''' logo.
    ''' </summary>
    Private Sub MainView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Model.DataContextMainView = DataContext

        SetOwnerParaVentanaEspera(Me)

        ' Sales-area client type "J" is turned into Cliente.TIPO "2": the pickup and home tabs are
        ' hidden, the client column is shown in the recipes grid, and the placed-orders tab is
        ' opened.
        If Model.AreaVenta.TIPO_CLIENTE = "J" Then

            Model.Cliente.TIPO = "2"
            TabRecogida.Visibility = Visibility.Collapsed
            TabInicio.Visibility = Visibility.Collapsed


            For Each col In viewMisRecetas.dtgBuscarRecetas.Columns
                ' The header is compared with the localized resource string, so the column is
                ' found only if the grid's header uses the same resource.
                If col.Header = Aplicacion.Resources.Strings.cliente Then
                    col.Visibility = Visibility.Visible
                End If
            Next
            DataContext.ChangeWorkFlow(CInt(VistasWF.PEDIDOSREALIZADOS))

        End If



        ' Clients of type "J" were set to TIPO "2" above, so they never reach this email prompt.
        If Model.Cliente.TIPO = "0" Then
            'MOSTRAMOS LA VENTANA DE REGISTRAR CORREO SI NO TIENE EMAIL DE LOGIN_DATOS
            If String.IsNullOrEmpty(Model.DatosConfig.DIRECCIONCONTACTO.E_MAIL) Then
                ventanaConfigEmail = New PopupRegistrarEmail
                ventanaConfigEmail.Owner = Me
                Dim oViewModelPopupRegistrarEmail As New ViewModelPopupRegistrarEmail
                AddHandler oViewModelPopupRegistrarEmail.RequestClose, AddressOf closeVentanaConfigEmail
                ventanaConfigEmail.DataContext = oViewModelPopupRegistrarEmail
                ' ShowDialog blocks the rest of Loaded until closeVentanaConfigEmail sets
                ' DialogResult or the user closes the dialog.
                ventanaConfigEmail.ShowDialog()
            End If

        End If
        Try
            ' FFS mode hides the pickup, saved recipes and home tabs and the review and
            ' save-recipe buttons, then opens the order tab at the end of this method.
            If Me.Model.Mode = "ALROZAFFS" Then
                TabRecogida.Visibility = Visibility.Collapsed
                TabRecetasGuardadas.Visibility = Visibility.Collapsed

                viewPedido.btnEnviarRevision.Visibility = Visibility.Collapsed
                viewPedido.btnGuardarReceta.Visibility = Visibility.Collapsed
                TabInicio.Visibility = Visibility.Collapsed

            End If

        Catch ex As Exception
            Debugger.Break()
        End Try

        '-----------------------------------
        'TRATAMIENTO DEL LOGO PERSONALIZADO
        '-----------------------------------
        Dim imgLogoPersonalizado = New BitmapImage()

        Try
            Dim tamanyo As Double = 0
            Dim rutaLogotipo = ""
            ' FileInfo.Length throws FileNotFoundException when the logo file is missing; the
            ' empty Catch absorbs it, so nothing is deleted in that case.
            rutaLogotipo = FolderAlroza() & "\" + viewInicio.DataContext.Model.LOGOTIPO
            Dim oFichInfo As IO.FileInfo
            oFichInfo = New FileInfo(rutaLogotipo)
            tamanyo = oFichInfo.Length

            '---------------------------------------------------------
            ' Si el logo que es tá gastando es el de Alroza, (4.66KB) (Tamaño del fichero exacto) 
            ' borramos el archivo, ya que en esta versión es el que a partir de ahora se asigna por defecto. 
            ' Así aseguramos que el archivo que gasta nuestro programa es el que este en constantes.resx
            '---------------------------------------------------------

            If (tamanyo = 4660 And oFichInfo.Name = "logoapp.png") Then
                oFichInfo.Delete()

                Dim sNombreFicheroADescargar = "logoapp.png"
                ' The default logo is copied in right after the deletion, before CargarLogo reads
                ' the file.
                Utilidades.Copiar_LogoAplicacionPorDefecto()
            End If

        Catch ex As Exception

        Finally
            imgLogoPersonalizado = Nothing
        End Try
        '-----------------------------------
        '-----------------------------------
        Try
            ' Any failure loading the user's logo, such as a missing or unreadable file, falls
            ' back to the embedded default. An exception from the fallback escapes Loaded.
            CargarLogo(False)

        Catch ex As Exception
            CargarLogo(True)
        End Try

        If Me.Model.Mode = "ALROZAFFS" Then
            DataContext.ChangeWorkFlow(CInt(VistasWF.REALIZARPEDIDO))
        End If

    End Sub

    ''' <summary>
    ''' Builds the logo from the file named by LOGOTIPO in FolderAlroza, or from the embedded
    ''' logoapp.png when CargarLogoDefecto is True. Stretch comes from AdaptacionTamanoImagen
    ''' against imgLogo's size. Exceptions are rethrown so the caller can fall back.
    ''' </summary>
    Private Sub CargarLogo(ByVal CargarLogoDefecto As Boolean)

        Dim img = New BitmapImage()
        Try


            img.BeginInit()
            If CargarLogoDefecto = False Then
                'Utilizo este método porque si utilizamos un filestream para acceder al archivo,
                'no permite abrirlo en modo de escritura
                Try
                    img.StreamSource = New MemoryStream(File.ReadAllBytes(FolderAlroza() & "\" + viewInicio.DataContext.Model.LOGOTIPO))
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                Dim rm As System.Resources.ResourceManager
                rm = New System.Resources.ResourceManager(System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + ".g", System.Reflection.Assembly.GetExecutingAssembly())
                Dim resourceSet As System.Resources.ResourceSet = rm.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True)

                ' Unlike the lookup in IniciaDespuesDeNew, this GetObject call does not ignore
                ' case, so the key must match the lower-case resource name exactly.
                img.StreamSource = DirectCast(resourceSet.GetObject("resources/assets/logoapp.png"), Stream)
            End If

            img.EndInit()

            ' Stretch is set before Source, so the image appears with its final scaling.
            Me.imgLogo.Stretch = Utilidades.AdaptacionTamanoImagen(img, Me.imgLogo.Width, Me.imgLogo.Height)

            Me.imgLogo.Source = img

        Catch ex As Exception
            Throw ex
        Finally
            img = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' DragMove is allowed only in the normal window state; a maximized window is not moved.
    ''' </summary>
    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As Input.MouseButtonEventArgs)
        If Me.WindowState = WindowState.Normal Then
            Me.DragMove()
        End If
    End Sub

    ''' <summary>
    ''' The usage record and the log cleanup run before the basket check, so an exit refused
    ''' because of pending orders is still logged as "Cerrar Alroza". Only an empty basket
    ''' reaches the save, send and shutdown steps.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)

        ViewConfiguracion.ConfigurationView.viewConfiguracion.HayCambiosConfiguracion()

        Dim varConfirm As MsgBoxResult
        varConfirm = MessageBox.Show(Aplicacion.Resources.Strings.seguro_que_quiere_salir, Aplicacion.Resources.Strings.alroza, MessageBoxButton.YesNo, MessageBoxImage.Exclamation, MessageBoxResult.Yes, MessageBoxOptions.None)
        ' MessageBox.Show returns a MessageBoxResult, and it is compared with vbYes. Both Yes
        ' values are 6, so the comparison holds.
        If varConfirm = vbYes Then
            GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          dtHoraIniciMainView, Now, "Cerrar Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
            Try
                borraLogsAntics()

            Catch ex As Exception
                LogAlroza.EscribirEventLog("Error borrando ficheros log", "MainView.btnClose_Click")
                GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                                Now, Now, "Error Borra Logs Antiguos", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
            End Try
            ' With orders pending, the window stays open after the message and nothing else is
            ' saved.
            If Model.listaPedidosCesta.Count > 0 Then
                MsgBox("Tienes " & Model.listaPedidosCesta.Count & " pedidos en la cesta pendientes de tramitar." & _
                       "Antes de salir tramita o elimina los pedidos de la cesta.")
            Else
                ' Favourites are saved before banners and usage records are sent, because
                ' GuardaFavoritosPendents may still show a dialog and a wait window.
                GuardaFavoritosPendents()
                guardarBanersMostrados()
                'Envio datos de navegación
                ServicioClientes.EnviarRegistroUsos()

                ' Threads still loading basket orders, held in oObjetoACargar, are aborted before
                ' shutdown. Errors on any single entry are ignored so they do not block the exit.
                For Each parHiloPedidoCesta In Model.listaHilosPedidosCesta
                    Dim THAux As System.Threading.Thread

                    Try
                        THAux = parHiloPedidoCesta.oObjetoACargar
                        If THAux.IsAlive Then
                            THAux.Abort()
                        End If

                        THAux = Nothing
                    Catch ex As Exception

                    End Try

                Next

                ' Shutdown ends the application even if other windows are still open.
                Application.Current.Shutdown()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the last banner shown in each slot under fixed configuration keys.
    ''' </summary>
    Private Sub guardarBanersMostrados()
        Utilidades.GuardaValorEnConfig("UltimoBannerBasico1", Model.BanerMostradodatosbasicos1)
        Utilidades.GuardaValorEnConfig("UltimoBannerBasico2", Model.BanerMostradodatosbasicos2)
        Utilidades.GuardaValorEnConfig("UltimoBannerBasico3", Model.BanerMostradodatosbasicos3)
        Utilidades.GuardaValorEnConfig("UltimoBannerConfiguracion", Model.BanerMostradoConfiguracion)
        Utilidades.GuardaValorEnConfig("UltimoBannerInicio", Model.BanerMostradoInicio)
        Utilidades.GuardaValorEnConfig("UltimoBannerPaso2", Model.BanerMostradoPaso2)
    End Sub


    ''' <summary>
    ''' Acts only when favourites are pending. "D" (save) stores them behind wait window
    ''' frmVentanaEspera13 with the favourites list and the sales area. The flag is cleared at the
    ''' end in every case, so declining or a failed save discards the pending changes without asking
    ''' again.
    ''' </summary>
    Private Sub GuardaFavoritosPendents()
        If Model.bEstaPendienteGrabarFavoritos Then

            Dim oMsgBox = New PopUpMsgBoxGeneral
            oMsgBox.btnCentral.Visibility = Visibility.Collapsed
            oMsgBox.btnDcho.Content = Aplicacion.Resources.Strings.grabar_cambios
            oMsgBox.btnIzqdo.Content = Aplicacion.Resources.Strings.salir
            oMsgBox.txtTextoMsgBox.Text = "Tienes modificaciones en favoritos pendientes de guardar. ¿Deseas guardarlos ahora?"
            Dim result As Boolean = False
            result = CBool(oMsgBox.ShowDialog())
            If oMsgBox.sBotonSeleccionado = "D" Then
                Const sCodError As String = "SAP_BP_SALTO"
                Dim eError As eErrores = eErrores.enumERROR
                Dim sMsgError As String

                Dim sEspere As String
                sEspere = Aplicacion.Resources.Strings.ventana_espera_guardar_datos

                Dim oConsultaTablasFFS As clsConsultaTablasFFS = Nothing

                AbrirVentanaEspera(eVentanasEspera.frmVentanaEspera13,
                                   sEspere, eError, "", Nothing, Nothing, Nothing, Nothing, "",
                                   Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "",
                                   Nothing, Nothing, False, Nothing, "", "", "", "", "",
                                   oConsultaTablasFFS, Nothing,
                                   Model.DatosConfig.listaFavoritos,
                                   Aplicacion.Model.ModelLocator.GetInstance().AreaVenta)
                ' On a failed save the error is shown, but the flag is still cleared below.
                If eError <> eErrores.enumOK Then
                    MsgBox(Aplicacion.Resources.Strings.error_guardando_datos_optica, vbExclamation + vbOKOnly)
                Else
                    Model.bEstaPendienteGrabarFavoritos = False
                End If

            End If
            oMsgBox.Close()
            oMsgBox = Nothing

            Model.bEstaPendienteGrabarFavoritos = False
        End If
    End Sub

    ''' <summary>
    ''' Toggles between maximized and normal and writes a usage record for each change.
    ''' </summary>
    Private Sub btnMaximize_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        If Me.WindowState = WindowState.Normal Then
            GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                         Now, Now, "Maximiza Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
            Me.WindowState = WindowState.Maximized
        Else
            GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                         Now, Now, "Normaliza Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
            Me.WindowState = WindowState.Normal
        End If
    End Sub

    Private Sub btnMinimize_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          Now, Now, "Minimiza Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
        Me.WindowState = WindowState.Minimized
    End Sub

    ''' <summary>
    ''' The address comes from the string resources and is opened with the shell's default handler.
    ''' </summary>
    Private Sub OpenAlrozaDirect(sender As Object, e As RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_alroza_direct)
    End Sub

    ''' <summary>
    ''' Unlike closing, no usage record is written when orders are pending, because the session
    ''' record is written only after the basket check. Log-out clears the cached data, opens a new
    ''' Login window and closes this one.
    ''' </summary>
    Private Sub btnLogOut_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ViewConfiguracion.ConfigurationView.viewConfiguracion.HayCambiosConfiguracion()

        Dim varConfirm As MsgBoxResult
        varConfirm = MessageBox.Show(Aplicacion.Resources.Strings.seguro_que_quiere_desconectarse, Aplicacion.Resources.Strings.alroza, MessageBoxButton.YesNo, MessageBoxImage.Exclamation, MessageBoxResult.Yes, MessageBoxOptions.None)
        If varConfirm = vbYes Then

            If Model.listaPedidosCesta.Count > 0 Then
                MsgBox("Tienes " & Model.listaPedidosCesta.Count & " pedidos en la cesta pendientes de tramitar." & _
                       "Antes de salir tramita o elimina los pedidos de la cesta.")

            Else
                GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                       dtHoraIniciMainView, Now, "Salir de Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
                GuardaFavoritosPendents()
                ' The DAO instance is closed before the cached lists are cleared.
                BaseDaoManager.closeInstance()

                ' Each list is checked for Nothing so clearing data that was never loaded does not
                ' throw; listaMisBiselados itself must exist.
                If model.listaMisBiselados.listFORMAS_CTE_LIST IsNot Nothing Then
                    Model.listaMisBiselados.listFORMAS_CTE_LIST.Clear()
                End If
                If model.listaMisBiselados.listFORMAS_CTE IsNot Nothing Then
                    Model.listaMisBiselados.listFORMAS_CTE.Clear()
                End If

                With Model
                    If Model.listaMarcaMonturas IsNot Nothing Then
                        Model.listaMarcaMonturas.Clear()
                    End If
                    If Model.listaMarcaMonturasCLIPS IsNot Nothing Then
                        Model.listaMarcaMonturasCLIPS.Clear()
                    End If
                    If .listaMarcaMonturasSegundaGafa IsNot Nothing Then
                        .listaMarcaMonturasSegundaGafa.Clear()
                    End If
                    If .ListaPromos IsNot Nothing Then
                        .ListaPromos.Clear()
                    End If
                    If .ListaPromosPremios IsNot Nothing Then
                        .ListaPromosPremios.Clear()
                    End If
                    If .ListaTodasLasPromos IsNot Nothing Then
                        .ListaTodasLasPromos.Clear()
                    End If
                    If .PedidosListaBusqueda.listLISTAPEDIDOS IsNot Nothing Then
                        .PedidosListaBusqueda.listLISTAPEDIDOS.Clear()
                    End If
                    If .PedidosListaInicio.listLISTAPEDIDOS IsNot Nothing Then
                        .PedidosListaInicio.listLISTAPEDIDOS.Clear()
                    End If


                End With


                ' AreaVenta and DatosConfig are replaced with new empty objects rather than
                ' Nothing, so code that reads them after log-out finds empty data.
                Model.AreaVenta = New ClassLibraryAlroza.EntidadesAlroza.clsClienteAreaVenta
                Model.DatosConfig = New ClassLibraryAlroza.EntidadesAlroza.clsClienteDatos

                Model.tTimer.Enabled = False
                guardarBanersMostrados()

                ' listaDevolucionesCesta is cleared without a Nothing check, so it must always
                ' exist.
                Model.listaDevolucionesCesta.Clear()

                ' Login is shown before Me.Close, so a window stays open; this matters under WPF's
                ' default OnLastWindowClose shutdown mode.
                Dim loginW As New Login
                loginW.Show()

                Try
                    borraLogsAntics()

                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error borrando ficheros log", "MainView.btnLogOut_Click")
                End Try
                ServicioClientes.EnviarRegistroUsos()
                Me.Close()
            End If


        Else 'el usuario dice que no

            Exit Sub
        End If
    End Sub

    'MODULO QUE CONTROLA QUÉ TAB SE VISUALIZA

    Private Sub ViewInicio_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub

    ''' <summary>
    ''' sender is the order view, so its DataContext is the ViewModelPedido assigned in
    ''' IniciaDespuesDeNew; both that and the e.NewValue comparison are late-bound.
    ''' </summary>
    Private Sub ViewPedido_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

        'Si la vbvista pasa a no ser visible y el pedido no es necesario guardarlo, no pedemos en la siguiente visualización del tab
        'el pedido que estaba editando
        If e.NewValue = False Then
            If sender.DataContext.pedido.EDITABLE = False Then
                sender.DataContext.nuevoPedido()
            End If
        End If

    End Sub
    Private Sub viewMisPedidos_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)


    End Sub
    Private Sub viewMisRecetas_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)
    End Sub
    Private Sub viewConfiguracion_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub
    Private Sub viewConfiguracionFFS_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub

    Private Sub viewGalleRen_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Disconnection is offered only when the GalleRen view is unloaded while hidden and still
    ''' connected.
    ''' </summary>
    Private Sub viewGalleRen_Unloaded(sender As Object, e As RoutedEventArgs)


        If viewGalleRen.IsVisible = False Then
            If (viewGalleRen.DataContext.ConectadoIM = True) Then
                DesconectaIM()
            End If
        End If
    End Sub

    ''' <summary>
    ''' ConectadoIM and conectadoIM are the same member, because VB names are case-insensitive. An
    ''' empty CodigoIM counts as a successful log-out without calling LogOutDesdeFuera. The flag is
    ''' cleared only when the result is "OK", and answering No leaves the session connected.
    ''' </summary>
    Private Sub DesconectaIM()

        If Not viewGalleRen.DataContext.conectadoIM Then
            Exit Sub
        End If

        ' MsgBox returns a MsgBoxResult, which is stored as a MessageBoxResult; Yes is 6 in both,
        ' so the check matches.
        Dim result As MessageBoxResult = MsgBox(Aplicacion.Resources.Strings.aviso_salir_galleren, vbYesNo)
        If result = System.Windows.MessageBoxResult.Yes Then
            Dim sError As String = ""
            If String.IsNullOrEmpty(viewGalleRen.DataContext.CodigoIM) Then
                sError = "OK"
            Else
                sError = viewGalleRen.DataContext.LogOutDesdeFuera
            End If

            If sError = "OK" Then
                viewGalleRen.DataContext.ConectadoIM = False
                MsgBox("OK")
            Else
                MsgBox("Error en la desconexión")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Logs the click, then opens the mail dialog with Tipo 2. The main window is disabled while
    ''' the dialog is open, and closeMailPopup closes it when the view model asks.
    ''' </summary>
    Private Sub btnSugerencias_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          Now, Now, "Sugerencias", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")

        popupMail = New PopupMail()
        popupMail.Title = Aplicacion.Resources.Strings.enviar_sugerencias

        Dim oViewModelPopupMail = New ViewModelPopupMail()

        AddHandler oViewModelPopupMail.RequestClose, AddressOf closeMailPopup

        Dim oMailVO = New Model.MailVO()
        oMailVO.Tipo = 2
        oViewModelPopupMail.Mail = oMailVO
        popupMail.DataContext = oViewModelPopupMail
        Me.IsEnabled = False
        popupMail.ShowDialog()
        Me.IsEnabled = True

    End Sub

    Private Sub closeMailPopup()
        popupMail.DialogResult = True
    End Sub

    Private Sub btnContacto_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          Now, Now, "Contacto Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")

        ' The contact dialog shares the main window's view model instead of having its own.
        Dim oContacto As New View.Comun.Contacto()
        oContacto.DataContext = DataContext
        oContacto.Owner = Me
        oContacto.ShowDialog()
        oContacto.Close()
        oContacto = Nothing
    End Sub

    Private Sub btnTutoriales_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          Now, Now, "Tutoriales Alroza", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
        Process.Start(Aplicacion.Resources.Strings.url_tutoriales)
    End Sub

    Private Sub btnFB_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_fb_cylarel)
    End Sub
    Private Sub btnIN_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_in_cylarel)
    End Sub
    Private Sub btnLN_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Process.Start(Aplicacion.Resources.Strings.url_ln_cylarel)
    End Sub


    ''' <summary>
    ''' A failure to launch is ignored without any message.
    ''' </summary>
    Private Sub btnSimulador_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Try
            Process.Start("www.simulador.example")

        Catch ex As Exception

        End Try
    End Sub


    Private Sub btnMarketingBox_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
        GuardaRegistroUsos(Model.Cliente.CLIENTE, "", "MAINVIEW",
                          Now, Now, "MarketingBox", "MainView.xaml.vb", "", "", "", "", "", "", "", "", "")
        Process.Start("https://marketing.example/marketingbox")
    End Sub
    ''' <summary>
    ''' frmZaldaNix is obtained through GetInstance, and ClientID is set before Show; any error is
    ''' shown to the user as its message text.
    ''' </summary>
    Private Sub AbrirZaldaNix()

        Try
            Dim frmZaldaNix1 = frmZaldaNix.GetInstance
            frmZaldaNix1.ClientID = Model.Cliente.CLIENTE

            frmZaldaNix1.Show()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The EntornoAppConfig setting "DEBUG" or "TEST" selects the test shortcut and test server;
    ''' any other value, including a missing one, selects production. An installed .appref-ms
    ''' shortcut under the Start menu Programs folder is preferred. Otherwise the deployment
    ''' manifest is launched.
    ''' </summary>
    Private Sub abrirIndobisel()
        Dim sDireccionApp As String = ""
        sDireccionApp = System.Environment.GetFolderPath(Environment.SpecialFolder.Programs)
        Dim sAppRufServer As String = ""
        Dim sAppRufServer64 As String = ""

        Try

            Dim sEntorno = System.Configuration.ConfigurationManager.AppSettings("EntornoAppConfig")


            If sEntorno = "DEBUG" Or sEntorno = "TEST" Then
                sDireccionApp &= "\Cylarel\Indobisel[Test]\Indobisel[Test].appref-ms"
                sAppRufServer = "http://pruebas.example:91/alroza2010/descargas/indobisel/AgenteTrazadorAlroza.application"
                sAppRufServer64 = "http://pruebas.example:91/alroza2010/descargas/x64/indobisel/AgenteTrazadorAlroza.application"

            Else
                sDireccionApp &= "\Cylarel\Indobisel\Indobisel.appref-ms"
                sAppRufServer = "http://descargas.example/alroza2010/descargas/indobisel/AgenteTrazadorAlroza.application"
                sAppRufServer64 = "http://descargas.example/alroza2010/descargas/x64/indobisel/AgenteTrazadorAlroza.application"
            End If

            Dim fi As New FileInfo(sDireccionApp)
            If fi.Exists Then
                System.Diagnostics.Process.Start(sDireccionApp)
            Else
                ' The API writes into a 255-character buffer; only the returned length is used,
                ' and a nonzero length means 64-bit Windows.
                Dim pszPath As String = Space(255)
                Dim uSize As Integer
                uSize = GetSystemWow64Directory(pszPath, pszPath.Length)
                ' uSize is an Integer used as a condition: any nonzero value is True and picks the
                ' x64 manifest, and 0 picks the 32-bit one.
                If uSize Then
                    System.Diagnostics.Process.Start(sAppRufServer64)
                Else
                    System.Diagnostics.Process.Start(sAppRufServer)
                End If

            End If

        Catch ex As Exception
            MsgBox(Aplicacion.Resources.Strings.error_agente_trazador)
            LogAlroza.EscribirEventLog(ex.Message, "MainView.saml.vb->abrirIndobisel")
        End Try
    End Sub


    Private Sub tTimerBanners_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles tTimerBanners.Elapsed

    End Sub

    ''' <summary>
    ''' A missing commercial or address throws inside the Try and is ignored, so nothing opens.
    ''' </summary>
    Private Sub OpenMailComercial()
        Try
            Dim sCorreoComercial As String = Model.AreaVenta.datosCliente.SU_COMERCIAL.CUENTA_CORREO.Trim()
            Process.Start("mailto:" & sCorreoComercial)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same as OpenMailComercial, but with the manager's mail account.
    ''' </summary>
    Private Sub OpenMailGestor()
        Try
            Dim sCorreoGestor As String = Model.AreaVenta.datosCliente.SU_GESTOR.CUENTA_CORREO.Trim()
            Process.Start("mailto:" & sCorreoGestor)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets the help text for the current tab, and only while the window is visible: the "*#@*"
    ''' prefix plus the sales-organisation text for "0803" and "5403", or the prefix alone for other
    ''' organisations. The same branches are repeated in the handlers below, so a change to these
    ''' texts must be made in each one.
    ''' </summary>
    Private Sub TabInicio_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabInicio.GotFocus

        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc
            ElseIf Model.AreaVenta.ORG_VENTA = "5403" Then 'PORTUGAL
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc_PT
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If


    End Sub
    ''' <summary>
    ''' The same logic runs on Loaded, so the help text is set without waiting for the home tab to
    ''' get focus.
    ''' </summary>
    Private Sub TabInicio_Loaded(sender As Object, e As RoutedEventArgs) Handles TabInicio.Loaded

        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc
            ElseIf Model.AreaVenta.ORG_VENTA = "5403" Then 'PORTUGAL
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc_PT
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If
    End Sub

    Private Sub TabRealizarPedido_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabRealizarPedido.GotFocus


        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc
            ElseIf Model.AreaVenta.ORG_VENTA = "5403" Then 'PORTUGAL
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc_PT
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If

    End Sub
    Private Sub TabPedidosRealizados_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabPedidosRealizados.GotFocus
        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc
            ElseIf Model.AreaVenta.ORG_VENTA = "5403" Then 'PORTUGAL
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc_PT
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If
    End Sub
    Private Sub TabRecetasGuardadas_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabRecetasGuardadas.GotFocus
        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc
            ElseIf Model.AreaVenta.ORG_VENTA = "5403" Then 'PORTUGAL
                Model.mensaje_ayuda_gestora = "*#@*" & Aplicacion.Resources.Strings.mensaje_ayuda_atc_PT
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If
    End Sub
    ''' <summary>
    ''' The pickup tab always uses the bare prefix, whatever the sales organisation.
    ''' </summary>
    Private Sub TabRecogida_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabRecogida.GotFocus
        If IsVisible Then

            Model.mensaje_ayuda_gestora = "*#@*"
        End If
    End Sub
    ''' <summary>
    ''' Only this tab and GalleRen use a plain title between spaces instead of the "*#@*"
    ''' prefix.
    ''' </summary>
    Private Sub TabDevoluciones_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabDevoluciones.GotFocus
        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = " " & Aplicacion.Resources.Strings.devoluciones & " "
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Organisation "0803" shows the GalleRen title between spaces; every other organisation gets
    ''' the bare prefix.
    ''' </summary>
    Private Sub TabGalleRen_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabGalleRen.GotFocus
        If IsVisible Then
            If Model.AreaVenta.ORG_VENTA = "0803" Then
                Model.mensaje_ayuda_gestora = " " & Aplicacion.Resources.Strings.galleren & " "
            Else
                Model.mensaje_ayuda_gestora = "*#@*"
            End If
        End If
    End Sub

    ''' <summary>
    ''' The configuration tab always uses the bare prefix.
    ''' </summary>
    Private Sub TabConfiguracion_GotFocus(sender As Object, e As RoutedEventArgs) Handles TabConfiguracion.GotFocus
        If IsVisible Then


            Model.mensaje_ayuda_gestora = "*#@*"
        End If

    End Sub

#End Region



End Class
