' Code-behind for the home control. On load it searches the client's orders, logs the visit and
' shows any pop-up news. A timer rotates a promotional banner link. The timer runs only while the
' control is visible. Each tick walks the client's bonus list from the index kept in
' ModelLocator.BanerMostradoInicio, picks the first entry whose balance or dates qualify, and
' writes its URL and texts into shared ModelLocator state. Once the list is exhausted it falls
' back to the link captured at construction. Double-clicking a recent order loads it with any
' catalogue it needs, and the status tooltip lists that order's routes.
Imports System.Configuration
Imports System.Windows.Controls
Imports System.Timers
Imports System.Windows
Imports System.Windows.Input
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.ViewModel

Namespace View.Inicio

Partial Public Class InicioView
    Inherits UserControl
    ''' <summary>
    ''' System.Timers timer, so Elapsed runs on a thread-pool thread rather than the UI thread; that
    ''' is why its restarts go through bloqueoTimer.
    ''' </summary>
    Private WithEvents tTimerInicio As Timer
    ''' <summary>
    ''' Promo link as it was before any tick ran, kept because ticks overwrite AreaVenta.LINKPROMO;
    ''' used as the fallback once the bonus list is exhausted.
    ''' </summary>
    Private BannerBaseInicio As String
    Private oWindow As Window
    ''' <summary>
    ''' Set after the first Loaded so the window's Closing handler is attached only once, even if
    ''' the control loads again.
    ''' </summary>
    Private primeraVez As Boolean
    ''' <summary>
    ''' True until inicio_Loaded has run the first immediate banner selection.
    ''' </summary>
    Private primeraVezInicio As Boolean
    Private NumEntradas As Integer = 0
    ''' <summary>
    ''' Last visibility seen by IsVisibleChanged; the tick handler reads it under bloqueoTimer to
    ''' decide whether to restart the timer.
    ''' </summary>
    Private vistaVisible As Boolean = False
    Private ReadOnly bloqueoTimer As New Object
    Public Sub New()

        ' Llamada necesaria para el Diseñador.
        InitializeComponent()

        Dim Banerseg As Integer
        Dim sBanersg As String = ConfigurationManager.AppSettings("IntervaloMostrarBonos")
        ' Prefixing "0" makes a missing or empty setting parse as 0 instead of failing; any value
        ' of 10000 ms or less becomes 15000, so "8000" and a missing key both give 15 s.
        Banerseg = Val("0" & sBanersg)
        If Banerseg <= 10000 Then Banerseg = 15000
        tTimerInicio = New Timers.Timer()
        tTimerInicio.Interval = 1000
        tTimerInicio.Interval = Banerseg
        tTimerInicio.Enabled = True
        ' The timer is left stopped here; only IsVisibleChanged starts it.
        tTimerInicio.Stop()

        BannerBaseInicio = ModelLocator.GetInstance.AreaVenta.LINKPROMO
        primeraVez = False
        primeraVezInicio = True
    End Sub
    Private Sub InicioView_IsVisibleChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
        ' Locked so a tick restarting the timer cannot race with the view being hidden.
        SyncLock bloqueoTimer
            vistaVisible = Me.IsVisible()
            If vistaVisible Then
                tTimerInicio.Start()
            Else
                tTimerInicio.Stop()
            End If
        End SyncLock
    End Sub
    Private Sub InicioView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        ' Loaded can fire for a hidden control; the order search and logging then wait for a
        ' visible load.
        If Not Me.IsVisible() Then
            Return
        End If
        Dim inicio As Date = Now()
        oWindow = Window.GetWindow(Me)
        If Not primeraVez Then
            primeraVez = True
            ' Stopping and disposing the timer when the host window closes keeps ticks from
            ' touching ModelLocator after the view is gone.
            AddHandler oWindow.Closing, AddressOf inicioClosing
        End If

        Utilidades.SetOwnerParaVentanaEspera(Utilidades.GetTopParent(Me, "MAINVIEW"))

        ' In ALROZAFFS mode no order search, usage record or news dialog is done.
        If ModelLocator.GetInstance.Mode = "ALROZAFFS" Then Return
        If ModelLocator.GetInstance.Cliente.TIPO = "0" Then
            Try
                ' Failures of the initial order search are swallowed so the home view still loads.
                Utilidades.BuscamosPedidos()
            Catch ex As Exception
            End Try
        Else

        End If
        ' The usage record spans from the start of this handler to now, so it times the order
        ' search.
        Utilidades.GuardaRegistroUsos(ModelLocator.GetInstance.Cliente.CLIENTE, "", "INICIO", inicio, Now(), "BUSQUEDA PEDIDOS INICIAL", "InicioView.xaml.vb", "", "", "", "", "", "", "", "", "")

        If ModelLocator.GetInstance.AreaVenta.noticiaEmergente IsNot Nothing Then
            Dim noticiaEmergente As ValuePair = ModelLocator.GetInstance.AreaVenta.noticiaEmergente
            Dim vistaNoticia As NoticiaEmergenteView = New NoticiaEmergenteView
            ' The news pair's id is shown as the title and its name as the body, in a modal
            ' dialog.
            vistaNoticia.txtTituloNoticia.Text = noticiaEmergente.id
            vistaNoticia.txtCuerpoNoticia.Text = noticiaEmergente.name
            vistaNoticia.ShowDialog()
        End If
    End Sub
    Private Sub inicioClosing()
        Try
            tTimerInicio.Stop()
            tTimerInicio.Dispose()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub dtgUltimosPedidos_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)

        Dim itemClicked As New clsZLISTPEDIDOS
        ' sender is late-bound here; a row that is not a clsZLISTPEDIDOS leaves itemClicked as
        ' Nothing and nothing is loaded.
        itemClicked = CType(sender.SelectedItem, clsZLISTPEDIDOS)

        'Si hay partidas seleccionadas obtenemos las cabeceras
        If Not itemClicked Is Nothing Then
            Dim clp As New clsPedido
            clp.YEAR = itemClicked.ANO
            clp.REF_PEDIDO = itemClicked.REF_PEDIDO
            clp.VBELN = itemClicked.PEDIDO
            clp.CLIENTE = itemClicked.KUNNR
            clp.bVieneDePedido = True
            ' CargarPedido fills clp, including CABFRM, whose ORIGEN_DATOS decides below which
            ' catalogue must be loaded before showing.
            Utilidades.CargarPedido(clp)

            ' Each catalogue is fetched only when its list is still empty, so repeated
            ' double-clicks do not reload it.
            If clp.CABFRM.ORIGEN_DATOS = "M" Then
                If DataContext.Model.listaMarcaMonturas.Count = 0 Then
                    obtenerMonturas()
                End If
            End If

            If clp.CABFRM.ORIGEN_DATOS = "C" Then
                If DataContext.model.listaMisBiselados.listFORMAS_CTE.count = 0 Then
                    obtenerMisBiselados()
                End If
            End If

            If clp.CABFRM.ORIGEN_DATOS = "G" Then
                Dim ModelLocator = Model.ModelLocator.GetInstance()
                If ModelLocator.listaMarcaMonturasSegundaGafa.Count = 0 Then
                    Try
                        obtenerMonturasSegundaGafa()
                    Catch ex As Exception
                    End Try
                End If
                If Not String.IsNullOrEmpty(clp.CABFRM.EAN11) Then
                    ' An order with an EAN11 code turns on the availability view in the shared
                    ' model.
                    ModelLocator.bVerDisponibilidad = True
                End If

            End If

            DataContext.MostrarPedido(clp)

        End If
        ' Marked handled even when no row was selected.
        e.Handled = True
    End Sub
    Private Sub btnEstado_ToolTipOpening(sender As Object, e As ToolTipEventArgs)

        Dim btn As Button = CType(sender, Button)
        Dim aem As clsZLISTPEDIDOS = btn.DataContext
        ' Routes are matched by exact REF_PEDIDO.
        Dim rutas As List(Of clsZRUTAPEDIDOS) =
            (From ruta In ModelLocator.GetInstance.PedidosListaInicio.listLISTARUTAPEDIDOS
             Where ruta.REF_PEDIDO = aem.REF_PEDIDO
             Order By ruta.LENTE).ToList()

        Dim VMRuta As ViewModelRutas = New ViewModelRutas()
        VMRuta.ruta = rutas
        VMRuta.FECHA_SRV = aem.FECHA_SRV

        ' When the order has no routes, handling the event stops the tooltip from opening instead
        ' of showing an empty one.
        If rutas IsNot Nothing And rutas.Count > 0 Then
            btn.ToolTip.DataContext = VMRuta
        Else
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub tTimerInicio_Elapsed(ByVal sender As Object, ByVal e As Timers.ElapsedEventArgs) Handles tTimerInicio.Elapsed
        ' Stopped first so a long pass or the retry below cannot overlap with another tick; it is
        ' restarted only at the end.
        tTimerInicio.Stop()
        Dim ModeloLocator As ModelLocator = ModelLocator.GetInstance
        Dim mostrado As Integer = ModeloLocator.BanerMostradoInicio
        Dim esta As Boolean = False
        Dim Url As String = ""
        Dim Dias As Integer = 0
        Dim DiasActivado As Integer = 0
        Dim cont As Integer = 0
        ' Reset now and set again only when a banner is chosen, so a pass that finds nothing
        ' leaves the rotation at 0.
        ModeloLocator.BanerMostradoInicio = 0
        Do Until ModeloLocator.ListaBonosCli Is Nothing
            ' Guard against looping forever: at most Count + 2 entries are counted per pass.
            If cont > ModeloLocator.ListaBonosCli.Count + 1 Then Exit Do
            ' Past the end of the list the rotation wraps: index 0, condition LINKBASICO and the
            ' base link.
            If mostrado >= ModeloLocator.ListaBonosCli.Count Then
                ModeloLocator.BanerMostradoInicio = 0
                mostrado = 0
                ModeloLocator.CondicionParaMostrarBannerInicio = "LINKBASICO"
                Url = BannerBaseInicio
                Exit Do
            End If
            cont = cont + 1
            Try ' Validacion para que muestre o no el banner dependiendo del tipo de cliente
                ' Not binds to TIPO = "P1" alone, so entries with BONO "BANNER" and a TIPO other
                ' than "P1" are skipped; errors here are ignored and the entry is evaluated.
                If Not ModeloLocator.ListaBonosCli(mostrado).TIPO = "P1" And ModeloLocator.ListaBonosCli(mostrado).BONO = "BANNER" Then
                    esta = False
                    Url = ""
                    mostrado = mostrado + 1
                    Continue Do
                End If
            Catch ex As Exception

            End Try

            Dim cantidad_consumida As Integer = 0
            Dim cantidad_total_bono As Integer = 0
            ' Balance figures come from the general bonus list matched by BONO code; with no match
            ' both stay 0.
            For Each oBono As ValriRia.clsBono In ModeloLocator.ListaBonos
                If oBono.BONO = ModeloLocator.ListaBonosCli(mostrado).BONO Then
                    cantidad_total_bono = Val("0" & oBono.CANTIDAD_TOTAL_BONO)
                    cantidad_consumida = Val("0" & oBono.CANTIDAD_CONSUMIDA)
                    Exit For
                End If
            Next

            ' Dias is the number of days left until FECPLAZO, negative once it has passed;
            ' DiasActivado is the number of days since FECINI.
            Dias = DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
            DiasActivado = DateDiff(DateInterval.Day, ModeloLocator.ListaBonosCli(mostrado).FECINI, Now())
            '20/06/2018 Cuando carga el BONO en el XML se le indica que NO AVISES
            If ModeloLocator.ListaBonosCli(mostrado).FLAG_NO_AVISAR = "X" Then
                esta = False
                Url = ""

            ElseIf ((cantidad_total_bono - cantidad_consumida) / cantidad_total_bono < 0.15 _
                    And (cantidad_total_bono - cantidad_consumida) >= 0) And
                    ModeloLocator.ListaBonosCli(mostrado).DIAS_FIN - Dias >= 0 And Dias >= 0 Then
                esta = True
                ModeloLocator.CondicionParaMostrarBannerInicio = "PUNTOS Y FIN"
                ModeloLocator.TextoAMostrar_dias_BannerInicio = "" & DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
                ModeloLocator.TextoAMostrar_Puntos_BannerInicio = "" & (cantidad_total_bono - cantidad_consumida).ToString()
                Url = ModeloLocator.ListaBonosCli(mostrado).URL_FIN
            ElseIf ((cantidad_total_bono - cantidad_consumida) / cantidad_total_bono < 0.15 _
                    And (cantidad_total_bono - cantidad_consumida) >= 0) Then
                esta = True
                ModeloLocator.CondicionParaMostrarBannerInicio = "PUNTOS"
                ModeloLocator.TextoAMostrar_dias_BannerInicio = "" & DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
                ModeloLocator.TextoAMostrar_Puntos_BannerInicio = "" & (cantidad_total_bono - cantidad_consumida).ToString()
                Url = ModeloLocator.ListaBonosCli(mostrado).URL_FIN
            ElseIf ModeloLocator.ListaBonosCli(mostrado).DIAS_INI - DiasActivado >= 0 Then
                esta = True
                ModeloLocator.CondicionParaMostrarBannerInicio = "INICIO"
                ModeloLocator.TextoAMostrar_dias_BannerInicio = "" & DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
                ModeloLocator.TextoAMostrar_Puntos_BannerInicio = "" & (cantidad_total_bono - cantidad_consumida).ToString()
                Url = ModeloLocator.ListaBonosCli(mostrado).URL_INICIO
            ElseIf ModeloLocator.ListaBonosCli(mostrado).DIAS_FIN - Dias >= 0 And Dias >= 0 Then
                esta = True
                ModeloLocator.CondicionParaMostrarBannerInicio = "FIN"
                ModeloLocator.TextoAMostrar_dias_BannerInicio = "" & DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
                ModeloLocator.TextoAMostrar_Puntos_BannerInicio = "" & (cantidad_total_bono - cantidad_consumida).ToString()
                Url = ModeloLocator.ListaBonosCli(mostrado).URL_FIN
            ElseIf ModeloLocator.ListaBonosCli(mostrado).FLAG_SIEMPRE = "X" Then
                esta = True
                ModeloLocator.CondicionParaMostrarBannerInicio = "SIEMPRE"
                ModeloLocator.TextoAMostrar_dias_BannerInicio = "" & DateDiff(DateInterval.Day, Now(), ModeloLocator.ListaBonosCli(mostrado).FECPLAZO)
                ModeloLocator.TextoAMostrar_Puntos_BannerInicio = "" & (cantidad_total_bono - cantidad_consumida).ToString()
                Url = IIf("" & ModeloLocator.ListaBonosCli(mostrado).URL_INICIO <> "", ModeloLocator.ListaBonosCli(mostrado).URL_INICIO, ModeloLocator.ListaBonosCli(mostrado).URL_FIN)
            End If
            '31/07/2018 Miro si hay otros bonos al mismo codigo con fecha mas reciente, si la hay, no genero nada nuevo, PROVISIONAL
            If esta Then
                Try
                    ' A true result from MiraSiHayOtrosCompatibles drops this entry, so the loop
                    ' moves on to the next bonus.
                    If MiraSiHayOtrosCompatibles(ModeloLocator.ListaBonosCli(mostrado), ModeloLocator.CondicionParaMostrarBannerInicio) Then
                        Url = ""
                        esta = False
                    End If
                Catch ex As Exception

                End Try
            End If

            mostrado = mostrado + 1
            If esta And Url <> "" Then
                ' Stores the index after the chosen entry, so the next tick resumes there: with 3
                ' bonuses, choosing index 1 stores 2.
                ModeloLocator.BanerMostradoInicio = mostrado
                Exit Do
            End If
        Loop

        If Url <> "" Then
            ' The chosen URL is written to the shared model.
            ModeloLocator.AreaVenta.LINKPROMO = Url
        End If

        If Url = "" Then
            ' With no bonus list the timer is not restarted.
            If ModeloLocator.ListaBonosCli Is Nothing Then Return
            If ModeloLocator.ListaBonosCli.Count = 0 And mostrado = 0 Then Return
            ' Every entry was checked and nothing qualified, so the timer is simply restarted if
            ' the view is still visible.
            If cont = ModeloLocator.ListaBonosCli.Count And mostrado = 0 Then

                Dim tiempoante As Date
                Try
                    tiempoante = Now()
                    SyncLock bloqueoTimer
                        If vistaVisible Then tTimerInicio.Start()
                    End SyncLock
                Catch ex As Exception
                End Try
            Else

                System.Threading.Thread.Sleep(100)
                Dim sender1 As Object = Nothing
                Dim e1 As ElapsedEventArgs = Nothing
                Try
                    ' Otherwise the selection is retried after 100 ms by calling this handler
                    ' directly on the same thread, passing Nothing for both arguments.
                    tTimerInicio_Elapsed(sender1, e1)
                Catch ex As Exception

                End Try

            End If
        Else
            Dim tiempoante As Date
            Try
                tiempoante = Now()
                SyncLock bloqueoTimer
                    ' A banner was chosen, so the timer is restarted for the next rotation, but
                    ' only while the view is visible.
                    If vistaVisible Then tTimerInicio.Start()
                End SyncLock
            Catch ex As Exception

            End Try
        End If
    End Sub
    Private Sub inicio_Loaded(sender As Object, e As RoutedEventArgs) Handles inicio.Loaded
        If primeraVezInicio Then
            primeraVezInicio = False
            Dim e1 As ElapsedEventArgs = Nothing
            ' The first load picks a banner at once instead of waiting a full timer interval.
            tTimerInicio_Elapsed(sender, e1)
        End If
    End Sub

End Class

End Namespace
