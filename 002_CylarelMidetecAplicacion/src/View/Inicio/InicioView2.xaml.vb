' Code-behind for a start-screen user control that shows recent orders, news and a rotating
' promotional banner. A System.Timers.Timer drives the banner. It runs only while the control is
' visible, and on each tick it picks the next client bonus that meets its display rules, writes
' the chosen link and banner texts into the shared ModelLocator singleton, and then restarts
' itself. BanerMostradoInicio in that singleton keeps the rotation position between ticks, and the
' link captured at construction is the fallback once the list runs out. The first banner is chosen
' synchronously when the inner frame loads, and the timer is disposed when the host window closes.
Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.Threading
Imports System.Timers
Imports Cylarel.Midetec.Aplicacion.Model
Imports System.Security
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.ValriRia

Namespace View.Inicio

    Partial Public Class InicioView2
        Inherits System.Windows.Controls.UserControl

        ''' <summary>
        ''' Raises Elapsed on a thread-pool thread, since no SynchronizingObject is set. Each tick
        ''' stops it on entry and restarts it at the end only while bVisible is True.
        ''' </summary>
        WithEvents tTimerInicio As System.Timers.Timer

        ''' <summary>
        ''' Link read from AreaVenta.LINKPROMO before any tick overwrites it. It is used when the
        ''' rotation wraps past the end of the client bonus list.
        ''' </summary>
        Dim BannerBaseInicio As String
        Dim oWindow As Window
        ''' <summary>
        ''' primeraVez guards the one-time Closing subscription in InicioView_Loaded.
        ''' primeraVezInicio makes inicio_Loaded run the first scan only once.
        ''' </summary>
        Dim primeraVez As Boolean
        Dim primeraVezInicio As Boolean
        Dim NumEntradas As Integer = 0
        ''' <summary>
        ''' bVisible mirrors IsVisible for the timer thread, which can't read the dependency
        ''' property off the UI thread. oLockVisible serialises its update with the restart checks
        ''' in tTimerInicio_Elapsed.
        ''' </summary>
        Dim bVisible As Boolean = False
        Dim oLockVisible As New Object


        Sub New()
            InitializeComponent()

            Dim temp1 As System.String
            Dim temp2 As Integer
            temp1 = System.Configuration.ConfigurationManager.AppSettings("IntervaloMostrarBonos")
            ' Val on "0" & value turns a missing or non-numeric setting into 0, and any interval
            ' up to 10000 ms becomes 15000. For example, "8000" gives 15000 and "20000" gives
            ' 20000.
            temp2 = Val("0" & temp1)
            If temp2 <= 10000 Then
                temp2 = 15000
            End If
            tTimerInicio = New System.Timers.Timer()
            tTimerInicio.Interval = 1000
            tTimerInicio.Interval = temp2
            ' Enabled followed by Stop leaves the timer created but idle. It first starts from
            ' InicioView_IsVisibleChanged.
            tTimerInicio.Enabled = True
            tTimerInicio.Stop()

            BannerBaseInicio = ModelLocator.GetInstance().AreaVenta.LINKPROMO
            primeraVez = False
            primeraVezInicio = True
            AddHandler inicio22.LoadCompleted, AddressOf inicio_LoadCompleted
        End Sub

        Private Sub InicioView_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
            ' The lock keeps a tick from reading bVisible and restarting the timer between this
            ' update and the Stop call.
            SyncLock oLockVisible
                bVisible = Me.IsVisible
                If bVisible Then
                    tTimerInicio.Start()
                Else
                    tTimerInicio.Stop()
                End If
            End SyncLock
        End Sub

        Private Sub InicioView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            ' Nothing below runs for an instance that is loaded while hidden.
            If Not Me.IsVisible Then
                Exit Sub
            End If
            btnTutoriales.Visibility = System.Windows.Visibility.Hidden

            ' In this configured mode the catalogue, academy and tutorial buttons are hidden.
            ' Tutorials are already hidden in every mode by the line above.
            If ModelLocator.GetInstance.Mode = "COTSA" Then
                btnCatalogo.Visibility = System.Windows.Visibility.Hidden
                btnCylarelAcademy.Visibility = System.Windows.Visibility.Hidden
                btnTutoriales.Visibility = System.Windows.Visibility.Hidden
            End If

            Dim fechaHora As DateTime
            ' Start time for the usage record written after the order search.
            fechaHora = Now
            oWindow = Window.GetWindow(Me)
            ' Loaded can run more than once for the same control, so the flag keeps the Closing
            ' handler from being attached twice.
            If primeraVez = False Then
                primeraVez = True
                AddHandler oWindow.Closing, AddressOf inicioClosing
            End If


            Utilidades.SetOwnerParaVentanaEspera(Utilidades.GetTopParent(Me, "MAINVIEW"))

            ' In this mode the order search, usage record, popup notice and news tab below are all
            ' skipped.
            If ModelLocator.GetInstance.Mode = "ALROZAFFS" Then Exit Sub

            Dim mdLocator As ModelLocator
            If ModelLocator.GetInstance.Cliente.TIPO = "0" Then
                Try
                    ' Only clients of type "0" get the order search. Its failures are swallowed,
                    ' so the usage record is still written and the screen still loads.
                    Utilidades.BuscamosPedidos()
                    ' The search replaces PedidosListaInicio, so the recent-orders grid reads it again.
                    DataContext.OnPropertyChanged("Model")
                Catch ex As Exception
                End Try
            End If
            Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance().Cliente.CLIENTE, "", "INICIO", fechaHora, Now, "BUSQUEDA PEDIDOS INICIAL", "InicioView.xaml.vb", "", "", "", "", "", "", "", "", "")
            If ModelLocator.GetInstance().AreaVenta.noticiaEmergente IsNot Nothing Then
                Dim noticia As ClassLibraryAlroza.EntidadesAlroza.ValuePair
                noticia = ModelLocator.GetInstance().AreaVenta.noticiaEmergente
                ' Shows the notice modally, with the pair's id as the title and its name as the
                ' body. The rest of Loaded waits until the dialog closes.
                Dim nepv As New NoticiaEmergenteView
                nepv.txtTituloNoticia.Text = noticia.id
                nepv.txtCuerpoNoticia.Text = noticia.name
                nepv.ShowDialog()
            End If

            mdLocator = ModelLocator.GetInstance()

            ' The news tab appears only when the list exists and has entries.
            If (Not mdLocator.AreaVenta.noticias Is Nothing) AndAlso (mdLocator.AreaVenta.noticias.Count > 0) Then
                tabAviso.Visibility = System.Windows.Visibility.Visible
            Else
                tabAviso.Visibility = System.Windows.Visibility.Collapsed
            End If
        End Sub

        Private Sub inicioClosing()
            Try
                ' Attached to the host window's Closing event in InicioView_Loaded. Errors are
                ' swallowed so the close goes on.
                tTimerInicio.Stop()
                tTimerInicio.Dispose()

            Catch ex As Exception

            End Try
        End Sub

        Private Sub dtgUltimosPedidos_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
            Dim pedido As New clsZLISTPEDIDOS
            ' sender is late-bound to the grid. With no selected row the click is marked handled
            ' and no order is opened.
            pedido = sender.SelectedItem
            If pedido Is Nothing Then
                e.Handled = True
                Exit Sub
            End If


            ' Only the keys are copied from the list row. Utilidades.CargarPedido is called with
            ' them before CABFRM is read below.
            Dim oPedido As New clsPedido
            oPedido.YEAR = pedido.ANO
            oPedido.REF_PEDIDO = pedido.REF_PEDIDO
            oPedido.VBELN = pedido.PEDIDO
            oPedido.CLIENTE = pedido.KUNNR
            oPedido.bVieneDePedido = True
            Utilidades.CargarPedido(oPedido)

            ' Each data origin ("M", "C", "G") needs a lookup list in the model. The list is
            ' fetched only while it is still empty, so later opens reuse it.
            If oPedido.CABFRM.ORIGEN_DATOS = "M" Then
                If Me.DataContext.Model.listaMarcaMonturas.Count = 0 Then
                    Utilidades.obtenerMonturas()
                End If
            End If

            If oPedido.CABFRM.ORIGEN_DATOS = "C" Then
                If Me.DataContext.model.listaMisBiselados.listFORMAS_CTE.count = 0 Then
                    Utilidades.obtenerMisBiselados()
                End If
            End If

            If oPedido.CABFRM.ORIGEN_DATOS = "G" Then
                Dim mdl As ModelLocator
                mdl = ModelLocator.GetInstance()

                ' Failures while loading this list are swallowed, so the order still opens.
                If mdl.listaMarcaMonturasSegundaGafa.Count = 0 Then
                    Try
                        Utilidades.obtenerMonturasSegundaGafa()
                    Catch ex As Exception
                    End Try
                End If

                'DISPONIBILIDAD
                If Not String.IsNullOrEmpty(oPedido.CABFRM.EAN11) Then
                    ' A non-empty EAN11 turns on the availability view for this order.
                    mdl.bVerDisponibilidad = True
                End If
            End If
            Me.DataContext.MostrarPedido(oPedido)
            ' Marking the event handled keeps the double click from bubbling further up the
            ' element tree.
            e.Handled = True
        End Sub

        Private Sub btnEstado_ToolTipOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ToolTipEventArgs)
            ' sender is the status button, and its DataContext is the order row the tooltip
            ' belongs to.
            Dim pedidoSel As clsZLISTPEDIDOS = sender.DataContext
            ' Routes are matched by exact REF_PEDIDO.
            Dim rutas = ModelLocator.GetInstance().PedidosListaInicio.listLISTARUTAPEDIDOS.Where(
                Function(ruta As clsZRUTAPEDIDOS) ruta.REF_PEDIDO =
                pedidoSel.REF_PEDIDO).OrderBy(
                Function(ruta As clsZRUTAPEDIDOS) ruta.LENTE).ToList()
            Dim model As New ViewModelRutas()
            model.ruta = rutas
            model.FECHA_SRV = pedidoSel.FECHA_SRV
            ' With no routes the event is marked handled, which cancels the tooltip instead of
            ' showing an empty one.
            If Not rutas Is Nothing And rutas.Count > 0 Then
                sender.ToolTip.DataContext = model
            Else
                e.Handled = True
            End If
        End Sub

        ''' <summary>
        ''' Picks the next banner. The scan starts at BanerMostradoInicio and walks ListaBonosCli
        ''' until an entry passes its rules and has a link, or the end is reached and the base
        ''' banner is used. It is also called directly with Nothing arguments from inicio_Loaded and
        ''' from itself, so it runs on the UI thread as well as the timer thread.
        ''' </summary>
        Private Sub tTimerInicio_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tTimerInicio.Elapsed
            ' Stopping first keeps another tick from starting while this scan and any retry run.
            tTimerInicio.Stop()

            Dim model As ModelLocator
            model = ModelLocator.GetInstance()
            Dim temp As Integer
            temp = model.BanerMostradoInicio

            Dim bMostrar As Boolean
            bMostrar = False
            Dim link As String
            link = ""
            Dim DiasPlazo, dias_ini, dias_seguidos, numvueltas As Integer
            numvueltas = 0
            dias_seguidos = 0
            ' Reset so that a scan which finds nothing leaves the rotation at 0. It is set again
            ' only when a banner is chosen.
            model.BanerMostradoInicio = 0
            Do While True
                If model.ListaBonosCli Is Nothing Then
                    Exit Do
                End If

                ' Caps the walk at Count + 2 passes.
                If numvueltas > model.ListaBonosCli.Count + 1 Then
                    Exit Do
                End If
                ' Past the end, the rotation wraps to 0 and the fallback link is used. An empty
                ' list takes this path on the first pass.
                If temp >= model.ListaBonosCli.Count Then
                    model.BanerMostradoInicio = 0
                    temp = 0
                    model.CondicionParaMostrarBannerInicio = "LINKBASICO"
                    link = BannerBaseInicio
                    Exit Do
                End If
                numvueltas += 1
                Try

                    ' Entries whose BONO is "BANNER" are skipped unless TIPO is "P1". Errors here
                    ' are ignored and the entry is then evaluated normally.
                    If Not model.ListaBonosCli(temp).TIPO = "P1" Then
                        If model.ListaBonosCli(temp).BONO = "BANNER" Then
                            bMostrar = False
                            link = ""
                            temp += 1
                            Continue Do
                        End If
                    End If

                Catch ex As Exception
                End Try

                Dim bono As clsBono
                Dim CantTotalListaBonos As Integer
                Dim ConsumosListaBonos As Integer
                CantTotalListaBonos = 0
                ConsumosListaBonos = 0
                ' Totals come from the first ListaBonos entry with the same BONO. With no match,
                ' or with empty fields, both stay 0.
                For Each bono In model.ListaBonos
                    If bono.BONO = model.ListaBonosCli(temp).BONO Then
                        CantTotalListaBonos = Val("0" & bono.CANTIDAD_TOTAL_BONO)
                        ConsumosListaBonos = Val("0" & bono.CANTIDAD_CONSUMIDA)
                        Exit For
                    End If
                Next

                ' DiasPlazo turns negative once FECPLAZO has passed, and dias_ini is negative
                ' before FECINI. So the INICIO test also holds before its window whenever
                ' DIAS_INI is not negative; the FIN tests require DiasPlazo not to be negative.
                DiasPlazo = DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO)
                dias_ini = DateDiff(DateInterval.Day, model.ListaBonosCli(temp).FECINI, Now)
                ' Branches are tried in priority order, and the first match sets the condition
                ' name, texts and link. Low points means remaining/total below 0.15 with remaining
                ' not negative. For example, total 100 and consumed 90 give 10/100 = 0.1, so the
                ' result is PUNTOS, or PUNTOS Y FIN when the end window also holds. With total 0
                ' the division gives NaN or infinity, so both low-point tests fail.
                If model.ListaBonosCli(temp).FLAG_NO_AVISAR = "X" Then
                    bMostrar = False
                    link = ""
                ElseIf ((((CantTotalListaBonos - ConsumosListaBonos) / CantTotalListaBonos) < 0.15) And ((CantTotalListaBonos - ConsumosListaBonos) >= 0)) And (model.ListaBonosCli(temp).DIAS_FIN - DiasPlazo) >= 0 And DiasPlazo >= 0 Then
                    bMostrar = True
                    model.CondicionParaMostrarBannerInicio = "PUNTOS Y FIN"
                    model.TextoAMostrar_dias_BannerInicio = "" & CStr(DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO))
                    model.TextoAMostrar_Puntos_BannerInicio = "" & (CantTotalListaBonos - ConsumosListaBonos).ToString
                    link = model.ListaBonosCli(temp).URL_FIN
                ElseIf (((CantTotalListaBonos - ConsumosListaBonos) / CantTotalListaBonos) < 0.15) And ((CantTotalListaBonos - ConsumosListaBonos) >= 0) Then
                    bMostrar = True
                    model.CondicionParaMostrarBannerInicio = "PUNTOS"
                    model.TextoAMostrar_dias_BannerInicio = "" & CStr(DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO))
                    model.TextoAMostrar_Puntos_BannerInicio = "" & (CantTotalListaBonos - ConsumosListaBonos).ToString
                    link = model.ListaBonosCli(temp).URL_FIN
                ElseIf (model.ListaBonosCli(temp).DIAS_INI - dias_ini) >= 0 Then
                    bMostrar = True
                    model.CondicionParaMostrarBannerInicio = "INICIO"
                    model.TextoAMostrar_dias_BannerInicio = "" & CStr(DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO))
                    model.TextoAMostrar_Puntos_BannerInicio = "" & (CantTotalListaBonos - ConsumosListaBonos).ToString
                    link = model.ListaBonosCli(temp).URL_INICIO
                ElseIf (model.ListaBonosCli(temp).DIAS_FIN - DiasPlazo) >= 0 And DiasPlazo >= 0 Then
                    bMostrar = True
                    model.CondicionParaMostrarBannerInicio = "FIN"
                    model.TextoAMostrar_dias_BannerInicio = "" & CStr(DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO))
                    model.TextoAMostrar_Puntos_BannerInicio = "" & (CantTotalListaBonos - ConsumosListaBonos).ToString
                    link = model.ListaBonosCli(temp).URL_FIN
                ElseIf (model.ListaBonosCli(temp).FLAG_SIEMPRE = "X") Then
                    bMostrar = True
                    model.CondicionParaMostrarBannerInicio = "SIEMPRE"
                    model.TextoAMostrar_dias_BannerInicio = "" & CStr(DateDiff(DateInterval.Day, Now, model.ListaBonosCli(temp).FECPLAZO))
                    model.TextoAMostrar_Puntos_BannerInicio = "" & (CantTotalListaBonos - ConsumosListaBonos).ToString
                    ' Uses URL_INICIO when it is not empty, otherwise URL_FIN.
                    link = IIf(("" & model.ListaBonosCli(temp).URL_INICIO) <> "", model.ListaBonosCli(temp).URL_INICIO, model.ListaBonosCli(temp).URL_FIN)
                End If
                If bMostrar = True Then
                    Try
                        ' A chosen bonus is dropped when MiraSiHayOtrosCompatibles reports True
                        ' for it and its condition. The banner texts already written stay in the
                        ' model.
                        If Utilidades.MiraSiHayOtrosCompatibles(model.ListaBonosCli(temp), model.CondicionParaMostrarBannerInicio) = True Then
                            link = ""
                            bMostrar = False
                        End If
                    Catch ex As Exception

                    End Try
                End If

                ' Advanced before saving, so the next tick starts after the bonus shown. With
                ' three entries and index 1 shown, the next tick checks index 2 and then wraps to
                ' the base banner.
                temp += 1
                If bMostrar = True And link <> "" Then
                    'Banner en ocasiones es visible pero vacio
                    model.BanerMostradoInicio = temp
                    Exit Do
                End If
            Loop

            If link <> "" Then
                ' Only a non-empty link replaces LINKPROMO. An empty result leaves it as it was.
                model.AreaVenta.LINKPROMO = link
            End If

            If link = "" Then
                ' With no list, or with an empty list and nothing chosen, the method returns
                ' without restarting the timer. Rotation then waits until visibility starts the
                ' timer again.
                If model.ListaBonosCli Is Nothing Then
                    Exit Sub

                ElseIf model.ListaBonosCli.Count = 0 And temp = 0 Then
                    Exit Sub

                ElseIf (numvueltas = model.ListaBonosCli.Count) And temp = 0 Then
                    ' One full pass found nothing, so the scan waits for the next tick, but only
                    ' while the control is visible.
                    Try
                        Dim Timer3 As DateTime = Now
                        SyncLock oLockVisible
                            If bVisible Then tTimerInicio.Start()
                        End SyncLock
                    Catch ex As Exception

                    End Try
                Else
                    ' Any other empty result rescans after 100 ms on the current thread. The
                    ' rescan starts from index 0, because BanerMostradoInicio was left at 0.
                    System.Threading.Thread.Sleep(100)
                    Dim temporalesender As Object = Nothing
                    Dim temporalee As ElapsedEventArgs = Nothing
                    Try
                        tTimerInicio_Elapsed(temporalesender, temporalee)
                    Catch ex As Exception

                    End Try
                End If
            Else
                Try
                    Dim Timer3 As DateTime = Now
                    ' A banner or the fallback was chosen, so the timer restarts only if the
                    ' control is still visible.
                    SyncLock oLockVisible
                        If bVisible Then tTimerInicio.Start()
                    End SyncLock
                Catch ex As Exception

                End Try
            End If

        End Sub


        ''' <summary>
        ''' Every banner change navigates the frame again. Dropping the back entry keeps the
        ''' journal from growing while the session lasts.
        ''' </summary>
        Private Sub inicio_LoadCompleted(ByVal sender As Object, ByVal e As System.Windows.Navigation.NavigationEventArgs)
            If inicio22.NavigationService IsNot Nothing AndAlso inicio22.CanGoBack Then
                inicio22.NavigationService.RemoveBackEntry()
            End If
        End Sub

        Private Sub inicio_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            ' The first frame load runs a scan at once on the UI thread, so a banner shows without
            ' waiting a full interval.
            If primeraVezInicio Then
                primeraVezInicio = False
                Dim temporalee As ElapsedEventArgs = Nothing
                tTimerInicio_Elapsed(sender, temporalee)
            End If
        End Sub

        Private Sub btnPedidosRealizados_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnPedidosRealizados.Click
            ' Each of these buttons hands navigation to the main view's workflow switch with its
            ' own target.
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.PEDIDOSREALIZADOS)
        End Sub

        Private Sub btnDevoluciones_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnDevoluciones.Click
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.DEVOLUCIONES)
        End Sub

        Private Sub btnRealizarPedidos_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRealizarPedidos.Click
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.REALIZARPEDIDO)
        End Sub

        Private Sub btnRecetasGuardadas_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRecetasGuardadas.Click
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.RECETASGUARDADAS)
        End Sub
        Private Sub btnRecogidas_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnRecogidas.Click
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.RECOGIDASLENTESCONTACTO)
        End Sub

        Private Sub btnGalleRen_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGalleRen.Click
            ModelLocator.GetInstance.DataContextMainView.ChangeWorkFlow(VistasWF.GESTION)
        End Sub
        Private Sub btnCatalogo_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCatalogo.Click
            ' Logs the click, then opens the catalogue for the sales organisation with the system
            ' default handler. Organisations other than the two listed get the general catalogue.
            Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance.Cliente.CLIENTE, "", "INICIOVIEW2", Now, Now, "Ver Catalogo", "InicioView2.xaml.vb", "", "", "", "", "", "", "", "", "")
            Dim org As String = ModelLocator.GetInstance.AreaVenta.ORG_VENTA
            If org = "0803" Then
                Process.Start(Aplicacion.Resources.Strings.configuracion_URL_catalogo_0803)
            ElseIf org = "3303" Then
                Process.Start("https://www.lenscatalog.example/descargas/Enlaces/Catalogo_Francia_3303.pdf")
            Else
                Process.Start("http://www.lenscatalog.example/lentes/catalogo_eng/")
            End If
        End Sub

        Private Sub btnTutoriales_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnTutoriales.Click
            ' Logs the click, then opens the address taken from the string resources.
            Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance.Cliente.CLIENTE, "", "INICIOVIEW2", Now, Now, "Tutoriales Alroza", "InicioView2.xaml.vb", "", "", "", "", "", "", "", "", "")
            Process.Start(Aplicacion.Resources.Strings.url_tutoriales)
        End Sub

        Private Sub btnCylarelAcademy_Click1(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCylarelAcademy.Click
            ' Same pattern as the tutorials button, with a different resource address.
            Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance.Cliente.CLIENTE, "", "INICIOVIEW2", Now, Now, "CylarelAcademy", "InicioView2.xaml.vb", "", "", "", "", "", "", "", "", "")
            Process.Start(Aplicacion.Resources.Strings.url_indoacademy)
        End Sub

    End Class


End Namespace
