' Code-behind for an order-entry view: it loads a culture-specific help image, cleans the
' prescription text boxes when they lose focus, and switches the premium and promotion filter
' modes. It also moves a customer's entry between the favourites and non-favourites lists and
' opens the colour options dialog. Three timers rotate promotional links, each served by its own
' frame. Each timer tick scans ModelLocator.ListaBonosCli from a stored index, chooses the first
' entry whose points, dates or flags qualify, and writes its URL into AreaVenta. It then stores
' the next index and restarts that timer. The timers run only while their frame is visible, and
' they are stopped when the host window closes.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Timers
Imports Cylarel.Midetec.Aplicacion.ValriRia
Imports System.Configuration
Imports System.Globalization
Imports System.Threading
Imports System.Windows.Controls.Primitives
Imports System.Windows
Imports System.Windows.Markup
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.Pedido.DatosBasicos
''' <summary>
''' Lógica de interacción para DatosBasicosView.xaml
''' </summary>
<ComVisible(True)> _
Partial Public Class DatosBasicosView

    ''' <summary>
    ''' The three System.Timers.Timer fields drive the rotation for frames datosbasicos1, 2 and 3.
    ''' Each BannerBase field holds the link that its rotation falls back to once it has walked past
    ''' the end of ListaBonosCli.
    ''' </summary>
    Private WithEvents tTimerBanners1 As System.Timers.Timer
    Dim BannerBase1 As String
    Private WithEvents tTimerBanners2 As System.Timers.Timer
    Dim BannerBase2 As String
    Private WithEvents tTimerBanners3 As System.Timers.Timer
    Dim BannerBase3 As String

    Dim ventana As Window
    ''' <summary>
    ''' False until the first Loaded event has finished. Loaded uses it to hook the window's Closing
    ''' event and show the first banner only once, even when Loaded fires again.
    ''' </summary>
    Dim primeraVez As Boolean

    Dim primeraVezBanner1 As Boolean
    Dim primeraVezBanner2 As Boolean
    Dim primeraVezBanner3 As Boolean


    Public Sub New()

        ' Llamada necesaria para inicializar los componentes de diseño.
        Language = _
          XmlLanguage.GetLanguage(System.Globalization.CultureInfo.CurrentCulture.Name)
        InitializeComponent()
        primeraVez = False 'para que muestre los popups avisos de promocion de inventario y anulacion o seleccion de todas las lentes

        Dim auxTiempoAparicio As String

        ' A missing key yields Nothing. "0" & Nothing is "0", so Val returns 0 and the check below
        ' replaces it with the default.
        auxTiempoAparicio = System.Configuration.ConfigurationManager.AppSettings("IntervaloMostrarBonos")

        Dim iTiempoAparicio As Integer
        iTiempoAparicio = Val("0" & auxTiempoAparicio)
        'Tiempos insuficientes>10000
        If iTiempoAparicio <= 10000 Then
            iTiempoAparicio = 15000
        End If


        tTimerBanners1 = New Timers.Timer
        tTimerBanners1.Interval = 1000
        ' The later assignment wins, so every timer ticks at iTiempoAparicio.
        tTimerBanners1.Interval = iTiempoAparicio

        ' Stop sets Enabled back to False, so the timer is left stopped. It starts only from the
        ' IsVisibleChanged handlers or from the restarts inside the Elapsed handlers.
        tTimerBanners1.Enabled = True
        tTimerBanners1.Stop()
        BannerBase1 = ModelLocator.GetInstance.AreaVenta.LINKPROMO2

        tTimerBanners2 = New Timers.Timer
        tTimerBanners2.Interval = 10000
        tTimerBanners2.Interval = iTiempoAparicio

        tTimerBanners2.Enabled = True
        tTimerBanners2.Stop()
        BannerBase2 = ModelLocator.GetInstance.AreaVenta.LINKPROMO3


        tTimerBanners3 = New Timers.Timer
        tTimerBanners3.Interval = 10000
        tTimerBanners3.Interval = iTiempoAparicio

        tTimerBanners3.Enabled = True
        tTimerBanners3.Stop()
        BannerBase3 = ModelLocator.GetInstance.AreaVenta.LINKPROMO2


        primeraVezBanner1 = True
        primeraVezBanner2 = True
        primeraVezBanner3 = True
        ' The constructor turns the promotions guide off for these two sales organisations. Loaded
        ' repeats this for only the first of them.
        If ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "0804" Or ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "3303" Then
            ModelLocator.GetInstance.VerGuiaPromociones = False
        End If


        Dim ms = New MemoryStream()
        Dim texto As String
        texto = System.Threading.Thread.CurrentThread.CurrentCulture.Name.ToUpper
        ' The thread culture name is upper-cased before matching. Any culture outside the four
        ' listed, such as "de-DE", falls to the English image.
        Select Case texto
            Case "ES-ES"
                Cylarel.Midetec.Aplicacion.Resources.Strings.AyudaAlturaPasillo_ES.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Case "FR-FR"
                Cylarel.Midetec.Aplicacion.Resources.Strings.AyudaAlturaPasillo_FR.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Case "PT-PT"
                Cylarel.Midetec.Aplicacion.Resources.Strings.AyudaAlturaPasillo_PT.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Case "EN-US"
                Cylarel.Midetec.Aplicacion.Resources.Strings.AyudaAlturaPasillo_EN.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
            Case Else
                Cylarel.Midetec.Aplicacion.Resources.Strings.AyudaAlturaPasillo_EN.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
        End Select



        ' Save leaves the stream positioned at its end. Rewinding is needed so that BitmapImage
        ' reads the PNG from its first byte.
        ms.Position = 0

        Dim bi = New System.Windows.Media.Imaging.BitmapImage

        bi.BeginInit()
        bi.StreamSource = ms
        bi.EndInit()

        ' The same BitmapImage instance feeds both help images, for the one-column and the
        ' two-column layouts.
        ImagenAyuda_ALT_PAS_enPedido_1columna.Source = bi
        ImagenAyuda_ALT_PAS_enPedido_2columnas.Source = bi

        AddHandler datosbasicos1.LoadCompleted, AddressOf datosbasicos1_LoadCompleted
        AddHandler datosbasicos2.LoadCompleted, AddressOf datosbasicos2_LoadCompleted
        AddHandler datosbasicos3.LoadCompleted, AddressOf datosbasicos3_LoadCompleted
    End Sub

    ''' <summary>
    ''' Each banner rotation navigates its frame again; the pages already shown are dropped from
    ''' the frame's history.
    ''' </summary>
    Private Sub datosbasicos1_LoadCompleted(ByVal sender As Object, ByVal e As System.Windows.Navigation.NavigationEventArgs)
        QuitaHistorial(datosbasicos1)
    End Sub
    Private Sub datosbasicos2_LoadCompleted(ByVal sender As Object, ByVal e As System.Windows.Navigation.NavigationEventArgs)
        QuitaHistorial(datosbasicos2)
    End Sub
    Private Sub datosbasicos3_LoadCompleted(ByVal sender As Object, ByVal e As System.Windows.Navigation.NavigationEventArgs)
        QuitaHistorial(datosbasicos3)
    End Sub
    ''' <summary>
    ''' Removes back entries one at a time until the journal is empty. Only the current page stays,
    ''' so the history does not grow with every banner rotation.
    ''' </summary>
    Private Sub QuitaHistorial(ByVal oFrame As Frame)
        While oFrame.CanGoBack
            oFrame.RemoveBackEntry()
        End While
    End Sub

    ''' <summary>
    ''' Runs each time the view enters the visual tree. It focuses the reference box, does
    ''' first-load wiring guarded by primeraVez, and shows the copied-order warning.
    ''' </summary>
    Private Sub DatosBasicosView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles MyBase.Loaded

        If ModelLocator.GetInstance.AreaVenta.datosCliente.ORGANIZACION_VENTAS = "0804" Then
            ModelLocator.GetInstance.VerGuiaPromociones = False
        End If
        txtReferencia.Focus()

        ventana = Window.GetWindow(Me)
        If primeraVez = False Then

            ' The handler takes no parameters. VB's relaxed delegate conversion lets it handle
            ' Closing, which stops all three timers when the window closes.
            AddHandler ventana.Closing, AddressOf datos_closing
            Dim obj As Object = Nothing
            Dim args As ElapsedEventArgs = Nothing
            Try

                ' Calls the first timer's handler directly on the UI thread with Nothing
                ' arguments, so banner 1 is chosen at once instead of after a full interval. Any
                ' exception is swallowed.
                tTimerBanners1_Elapsed(obj, args)

            Catch ex As Exception


            End Try
        End If

        ' DataContext is typed Object, so these members are resolved at run time. Both flags are
        ' cleared after the message so the warning appears only once per copied order.
        If Me.DataContext.AvisoPuedeCopiarPedido And Me.DataContext.bPedidoEsCopiado Then
            MsgBox(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_texto_no_copiar_pedido)
            Me.DataContext.AvisoPuedeCopiarPedido = False
            Me.DataContext.bPedidoEsCopiado = False
        End If

        primeraVez = True


    End Sub

    ''' <summary>
    ''' Each timer is stopped inside its own Try, so a failure on one does not keep the others
    ''' running.
    ''' </summary>
    Private Sub datos_closing()
        Try
            tTimerBanners1.Stop()
            tTimerBanners1.Enabled = False
        Catch ex As Exception

        End Try
        Try
            tTimerBanners2.Stop()
            tTimerBanners2.Enabled = False
        Catch ex As Exception

        End Try

        Try
            tTimerBanners3.Stop()
            tTimerBanners3.Enabled = False
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps only the characters from '+' (43) to '9' (57) in ASCII, that is "+,-./" and digits.
    ''' For example, "ab-1,257x" becomes "-1,257". If nothing survives, the box is left untouched
    ''' and the method returns.
    ''' </summary>
    Private Sub txtEsferaOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtEsferaOD.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadEsfera As String = ""
        sNoUnicidadEsfera = ""
        ' Commas are turned into dots because Val only accepts '.' as its decimal separator. The
        ' invariant "0.##" format rounds to two decimals, so "-1,257" becomes "-1.26".
        txtEsferaOD.Text = txtEsferaOD.Text.Replace(",", ".")
        txtEsferaOD.Text = Val(txtEsferaOD.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

        txtEsferaOD.Text = txtEsferaOD.Text.Replace(",", ".")

        sNoUnicidadEsfera = txtEsferaOD.Text


        ' After formatting, only negative values begin with "-". Zero and positive values get an
        ' explicit sign, so "2.5" becomes "+2.5" and "0" becomes "+0".
        If sNoUnicidadEsfera.ElementAt(0) = "-" Then

        Else
            txtEsferaOD.Text = "+" & txtEsferaOD.Text
        End If

        ' After the right-eye value is normalised, the view model is asked to re-filter diameters
        ' for eye "D".
        Me.DataContext.FiltraDiametros("D")


    End Sub
    ''' <summary>
    ''' Uses the same character filter, comma-to-dot swap, two-decimal formatting and sign prefix as
    ''' the right sphere box, applied to the right cylinder, and then re-filters right-eye
    ''' diameters.
    ''' </summary>
    Private Sub txtCilindroOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtCilindroOD.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadCilindro As String = ""
        sNoUnicidadCilindro = ""

        txtCilindroOD.Text = txtCilindroOD.Text.Replace(",", ".")
        txtCilindroOD.Text = Val(txtCilindroOD.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

        sNoUnicidadCilindro = txtCilindroOD.Text


        If sNoUnicidadCilindro.ElementAt(0) = "-" Then

        Else
            txtCilindroOD.Text = "+" & txtCilindroOD.Text
        End If

        Me.DataContext.FiltraDiametros("D")


    End Sub
    ''' <summary>
    ''' Left-eye version of the sphere clean-up. It finishes by re-filtering diameters for eye "I".
    ''' </summary>
    Private Sub txtEsferaOI_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtEsferaOI.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadEsfera As String = ""
        sNoUnicidadEsfera = ""

        txtEsferaOI.Text = txtEsferaOI.Text.Replace(",", ".")
        txtEsferaOI.Text = Val(txtEsferaOI.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

        sNoUnicidadEsfera = txtEsferaOI.Text


        If sNoUnicidadEsfera.ElementAt(0) = "-" Then

        Else
            txtEsferaOI.Text = "+" & txtEsferaOI.Text
        End If

        Me.DataContext.FiltraDiametros("I")


    End Sub
    ''' <summary>
    ''' Left-eye version of the cylinder clean-up, which also re-filters diameters for eye "I".
    ''' </summary>
    Private Sub txtCilindroOI_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtCilindroOI.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadCilindro As String = ""
        sNoUnicidadCilindro = ""

        txtCilindroOI.Text = txtCilindroOI.Text.Replace(",", ".")
        txtCilindroOI.Text = Val(txtCilindroOI.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

        sNoUnicidadCilindro = txtCilindroOI.Text

        If sNoUnicidadCilindro.ElementAt(0) = "-" Then

        Else
            txtCilindroOI.Text = "+" & txtCilindroOI.Text
        End If

        Me.DataContext.FiltraDiametros("I")

    End Sub


    ''' <summary>
    ''' Moves the entry matching the right eye's JER_EDI_INET from listaNoFavoritos into
    ''' listaFavoritos. The entry is reactivated and unselected, and it is stamped with the current
    ''' client code. If no entry matches, First throws and the empty Catch leaves both lists
    ''' unchanged.
    ''' </summary>
    Private Function AñadirFavorito() As Boolean

        Try

            Dim JER_EDI_INET As String = Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET
            If Not String.IsNullOrEmpty(JER_EDI_INET) Then

                ' Matches the order's JER_EDI_INET against each row's JER_EDI_NET. Only the first
                ' match is moved, even if more rows share the value.
                Dim FavoritoObj As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos = (From row In ModelLocator.GetInstance.DatosConfig.listaNoFavoritos
                                                                              Where row.JER_EDI_NET = JER_EDI_INET).First
                ModelLocator.GetInstance.DatosConfig.listaNoFavoritos.Remove(FavoritoObj)
                FavoritoObj.Activado = True
                FavoritoObj.SELECCION = False
                FavoritoObj.KUNNR = ModelLocator.GetInstance.Cliente.CLIENTESAP
                ModelLocator.GetInstance.DatosConfig.listaFavoritos.Add(FavoritoObj)
                ' The lens list is recalculated after the favourites lists change, so it reflects
                ' the new membership.
                Me.DataContext.ReCalculaListaLentes()

                Dim PedidoJerarquia As String = ""
                PedidoJerarquia = Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET
                ' The value is blanked and then restored, so the property setter runs twice and
                ' ends on the same value.
                Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET = ""
                Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET = PedidoJerarquia

                'habilitara grabar pedido
                ModelLocator.GetInstance.bEstaPendienteGrabarFavoritos = True
            End If
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reverse of AñadirFavorito. It takes the first active favourite whose JER_EDI_NET matches the
    ''' right eye's JER_EDI_INET, deactivates it, and moves it to listaNoFavoritos. If there is no
    ''' match, First throws and nothing changes.
    ''' </summary>
    Private Function QuitarFavorito() As Boolean
        Try

            Dim JER_EDI_INET As String = Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET
            If Not String.IsNullOrEmpty(JER_EDI_INET) Then

                Dim FavoritoObj As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsFavoritos = (From row In ModelLocator.GetInstance.DatosConfig.listaFavoritos
                                                    Where row.JER_EDI_NET = JER_EDI_INET And row.Activado).First


                ModelLocator.GetInstance.DatosConfig.listaFavoritos.Remove(FavoritoObj)
                FavoritoObj.Activado = False
                FavoritoObj.SELECCION = False
                ModelLocator.GetInstance.DatosConfig.listaNoFavoritos.Add(FavoritoObj)
                Me.DataContext.ReCalculaListaLentes()

                Dim PedidoJerarquia As String = ""
                PedidoJerarquia = Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET
                Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET = ""
                Me.DataContext.pedido.ojoInDerecho.JER_EDI_INET = PedidoJerarquia
                'habilitara grabar pedido
                ModelLocator.GetInstance.bEstaPendienteGrabarFavoritos = True
            End If
        Catch ex As Exception

        End Try
    End Function


    Private Sub txtEsferaOD_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Input.KeyEventArgs) Handles txtEsferaOD.PreviewKeyDown

    End Sub

    ''' <summary>
    ''' Same character filter and two-decimal normalisation as the sphere boxes. Addition values get
    ''' no "+" prefix and do not trigger a diameter re-filter.
    ''' </summary>
    Private Sub txtAdicionOD_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtAdicionOD.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadAdicion As String = ""
        sNoUnicidadAdicion = ""

        txtAdicionOD.Text = txtAdicionOD.Text.Replace(",", ".")
        txtAdicionOD.Text = Val(txtAdicionOD.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

    End Sub
    Private Sub txtAdicionOI_LostFocus(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles txtAdicionOI.LostFocus
        Dim ascurr As Integer
        Dim strstring As String = ""
        Dim i As Object
        For i = 0 To sender.text.length - 1
            ascurr = Asc(sender.text.substring(i, 1))
            If ascurr >= 43 And ascurr <= 57 Then
                strstring = strstring & Chr(ascurr)
            End If
        Next i
        If strstring = "" Then
            Exit Sub
        Else
            sender.Text = strstring
        End If


        Dim sNoUnicidadAdicion As String = ""
        sNoUnicidadAdicion = ""

        txtAdicionOI.Text = txtAdicionOI.Text.Replace(",", ".")
        txtAdicionOI.Text = Val(txtAdicionOI.Text).ToString("0.##", System.Globalization.CultureInfo.InvariantCulture)

    End Sub

    ''' <summary>
    ''' Ties the rotation of frame 1 to its visibility: hiding the frame stops its timer and showing
    ''' it again resumes ticking.
    ''' </summary>
    Private Sub datosbasicos1_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles datosbasicos1.IsVisibleChanged

        If datosbasicos1.IsVisible Then

            tTimerBanners1.Start()

        Else
            tTimerBanners1.Stop()
        End If
    End Sub
    Private Sub datosbasicos2_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles datosbasicos2.IsVisibleChanged
        If datosbasicos2.IsVisible Then
            tTimerBanners2.Start()
        Else
            tTimerBanners2.Stop()
        End If
    End Sub

    Private Sub datosbasicos3_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles datosbasicos3.IsVisibleChanged
        If datosbasicos3.IsVisible Then
            tTimerBanners3.Start()
        Else
            tTimerBanners3.Stop()
        End If
    End Sub


    ''' <summary>
    ''' Runs on a thread-pool thread on each tick, because no SynchronizingObject is set, and also
    ''' directly from Loaded. It walks ListaBonosCli from the saved index BanerMostradodatosbasicos1
    ''' and picks the first entry that qualifies. It publishes the entry's URL as LINKPROMO2, saves
    ''' the next index, and restarts the timer.
    ''' </summary>
    Private Sub tTimerBanners1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tTimerBanners1.Elapsed


        ' The timer is stopped while the scan runs, so it ticks no more than once per scan. The
        ' branches at the end restart it, recurse or leave it off.
        tTimerBanners1.Stop()
        Dim oModel As ModelLocator = ModelLocator.GetInstance()
        ' The scan resumes from the entry after the last one shown. For example, if entry 2 was
        ' shown, this is 3.
        Dim Aux As Int32 = oModel.BanerMostradodatosbasicos1
        Dim bHayQueMostrarBanner As Boolean = False
        Dim Url_promocion As String = ""


        '-------------------------------------------------------------------
        '18Mayo2013
        '-------------------------------------------------------------------

        Dim iDiasParaInicio As Integer = 0
        Dim iDiasParaCaducar As Integer = 0
        Dim bPuedeSerInicio As Boolean = False

        ' Counts the entries examined in this pass. It bounds the loop and tells the end-of-method
        ' logic whether the pass started at index 0.
        Dim VeceDaLaVuelta As Int32 = 0


        ' Dim bonosCli2(-1) creates an empty array, so Count is 0 afterwards and the base link is
        ' shown.
        If oModel.ListaBonosCli Is Nothing Then
            Dim bonosCli2(-1) As clsBonoCli
            oModel.ListaBonosCli = bonosCli2
        End If


        While True

            ' A bound on the number of passes through the loop. Because Aux grows with the
            ' counter, the wrap check below normally ends the loop first.
            If VeceDaLaVuelta > oModel.ListaBonosCli.Count + 1 Then
                Exit While
            End If

            ' Reaching the end resets the saved index to 0 and uses the base link. This is how the
            ' rotation returns to the default promotion between cycles.
            If Aux >= oModel.ListaBonosCli.Count Then
                oModel.BanerMostradodatosbasicos1 = 0
                Aux = 0
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "LINKBASICO"
                Url_promocion = BannerBase1
                Exit While
            End If




            VeceDaLaVuelta = VeceDaLaVuelta + 1
            Try
                ' An entry whose BONO is "BANNER" is skipped unless its TIPO is "P2". Entries with
                ' any other BONO value go on to the checks below.
                If oModel.ListaBonosCli(Aux).TIPO <> "P2" And oModel.ListaBonosCli(Aux).BONO = "BANNER" Then

                    bHayQueMostrarBanner = False
                    Url_promocion = ""

                    Aux = Aux + 1

                    Continue While

                End If
            Catch ex As Exception

            End Try

            bPuedeSerInicio = True

            Dim ConsumidoT As Int32 = 0
            Dim ConsumidoA As Int32 = 0

            ' Finds the total and consumed quantities for this entry in ListaBonos. The "0" prefix
            ' makes an empty or Nothing value parse as 0, and "0120" parses as 120. With no match,
            ' both values stay 0.
            For Each oBono As clsBono In oModel.ListaBonos

                If oBono.BONO = oModel.ListaBonosCli(Aux).BONO Then
                    ConsumidoT = Val("0" & oBono.CANTIDAD_TOTAL_BONO)
                    ConsumidoA = Val("0" & oBono.CANTIDAD_CONSUMIDA)
                    Exit For
                End If

            Next

            ' iDiasParaCaducar is the number of whole days until FECPLAZO and is negative once
            ' expired. iDiasParaInicio is the number of days since FECINI and is negative before
            ' it.
            iDiasParaCaducar = DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
            iDiasParaInicio = DateDiff(DateInterval.Day, oModel.ListaBonosCli(Aux).FECINI, Now())


            ' The branches are tested in order and the first match wins. FLAG_NO_AVISAR "X"
            ' suppresses the entry even if other conditions hold. Integer "/" yields a Double, so
            ' when ConsumidoT is 0 the ratio is NaN or infinite and neither points branch fires.
            If oModel.ListaBonosCli(Aux).FLAG_NO_AVISAR = "X" Then
                bHayQueMostrarBanner = False
                Url_promocion = ""
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0) And oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "PUNTOS Y FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos1 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0)) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "PUNTOS"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos1 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_INI - iDiasParaInicio >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "INICIO"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos1 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_INICIO
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos1 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).FLAG_SIEMPRE = "X") Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos1 = "SIEMPRE"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos1 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos1 = "" & (ConsumidoT - ConsumidoA).ToString
                ' IIf evaluates both URLs. The "" & prefix makes Nothing compare as empty, so
                ' URL_FIN is used when URL_INICIO is blank.
                Url_promocion = IIf(("" & oModel.ListaBonosCli(Aux).URL_INICIO) = "", oModel.ListaBonosCli(Aux).URL_FIN, oModel.ListaBonosCli(Aux).URL_INICIO)
            End If
            If bHayQueMostrarBanner = True Then
                '-------------------------------------------------------------------
                'Añadir codigo de "hay otro? de compatibles"
                '-------------------------------------------------------------------
                Try


                    ' The shared utility can veto the chosen entry in favour of another entry,
                    ' using the condition name just stored. If the check fails, the error is
                    ' logged and the entry is kept.
                    If Modulos.Utilidades.MiraSiHayOtrosCompatibles(oModel.ListaBonosCli(Aux), oModel.CondicionParaMostrarBannerdatosbasicos1) Then
                        Url_promocion = ""
                        bHayQueMostrarBanner = False

                    End If
                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error en MiraSiHayOtrosCompatibles " & ex.Message, "")
                End Try
            End If
            ' The index moves past the examined entry before it is saved. The next tick therefore
            ' starts at the following entry.
            Aux = Aux + 1

            ' An entry qualifies only with a non-empty URL. A qualifying condition with a blank
            ' URL falls through to the next entry.
            If bHayQueMostrarBanner = True And Not Url_promocion = "" Then
                oModel.BanerMostradodatosbasicos1 = Aux
                Exit While
            End If

        End While
        '-------------------------------------------------------------------
        'fin 18Mayo2013
        '-------------------------------------------------------------------

        If Url_promocion <> "" Then
            ' Publishes the chosen link into AreaVenta.LINKPROMO2, which the model exposes for the
            ' banner frame. An empty result leaves the previous link in place.
            oModel.AreaVenta.LINKPROMO2 = Url_promocion
        End If

        If Url_promocion = "" Then
            'Sin idea de que es este codigo 5-7-2012
            If oModel.ListaBonosCli.Count = 0 And Aux = 0 Then
                ' With no entries and an empty base link, there is nothing to rotate. The method
                ' returns, and the timer stays stopped until the frame becomes visible again.
                Exit Sub
            End If

            ' An empty result after a full pass that started at index 0 leaves the last link in
            ' place and simply waits for the next interval.
            If VeceDaLaVuelta = oModel.ListaBonosCli.Count And Aux = 0 Then

                Try
                    Dim s As DateTime = Now
                    tTimerBanners1.Start()
                Catch ex As Exception

                End Try
            Else
                ' Otherwise, the pass started partway through the list, so the saved index is now
                ' 0 after the wrap. A short pause and a recursive call rescan from the beginning.
                ' For example, with 4 entries and a start at 2, the retry starts at 0.
                System.Threading.Thread.Sleep(100)

                Dim obj As Object = Nothing
                Dim args1 As ElapsedEventArgs = Nothing
                Try
                    tTimerBanners1_Elapsed(obj, args1)
                Catch ex As Exception

                End Try

            End If
        Else

            Try
                Dim s As DateTime = Now
                ' A link was published, so the rotation continues after one more interval.
                tTimerBanners1.Start()
            Catch ex As Exception

            End Try

        End If
    End Sub

    ''' <summary>
    ''' For each entry in ListaBonosCli with the same GRUPO as oBono, it computes the quantities of
    ''' oBono and the dates of that entry. It returns True once an entry fails the condition named
    ''' by motivo. Other motivo values end the loop at the first same-group entry and return False.
    ''' </summary>
    Private Function MiraSiHayOtrosCompatibles(ByVal oBono As clsBonoCli, ByVal motivo As String) As Boolean
        Dim iDiasParaInicio As Integer = 0
        Dim iDiasParaCaducar As Integer = 0

        MiraSiHayOtrosCompatibles = False


        ' The -9999 sentinels survive if ListaBonos has no matching BONO. The ratio then becomes
        ' (-9999 - -9999) / -9999 = 0, which fails the "> 0.15" tests.
        Dim ConsumidoT As Int32 = -9999
        Dim ConsumidoA As Int32 = -9999

        For Each Bono As clsBonoCli In ModelLocator.GetInstance.ListaBonosCli
            ConsumidoT = -9999
            ConsumidoA = -9999
            If Bono.GRUPO = oBono.GRUPO Then


                For Each oB As clsBono In ModelLocator.GetInstance.ListaBonos

                    If oB.BONO = oBono.BONO Then
                        ConsumidoT = Val("0" & oB.CANTIDAD_TOTAL_BONO)
                        ConsumidoA = Val("0" & oB.CANTIDAD_CONSUMIDA)
                        Exit For
                    End If
                Next

                iDiasParaCaducar = DateDiff(DateInterval.Day, Now(), Bono.FECPLAZO)
                iDiasParaInicio = DateDiff(DateInterval.Day, Bono.FECINI, Now())


                Select Case motivo
                    Case "PUNTOS Y FIN"
                        ' For "PUNTOS Y FIN", the result is True when the remaining share exceeds
                        ' 15%, for example 50/100 = 0.5, or when this entry's days to expiry
                        ' exceed DIAS_FIN.
                        If (ConsumidoT - ConsumidoA) / ConsumidoT > 0.15 Or Bono.DIAS_FIN - iDiasParaCaducar < 0 Then
                            MiraSiHayOtrosCompatibles = True
                            Exit For
                        Else
                            Continue For
                        End If
                    Case "PUNTOS"
                        If (ConsumidoT - ConsumidoA) / ConsumidoT > 0.15 Then
                            MiraSiHayOtrosCompatibles = True
                            Exit For
                        Else
                            Continue For
                        End If
                    Case "INICIO"
                        If Bono.DIAS_INI - iDiasParaInicio < 0 Then
                            MiraSiHayOtrosCompatibles = True
                            Exit For
                        Else
                            Continue For
                        End If
                    Case "FIN"
                        If Bono.DIAS_FIN - iDiasParaCaducar < 0 Then
                            MiraSiHayOtrosCompatibles = True
                            Exit For
                        Else
                            Continue For
                        End If
                    Case Else
                        Exit For
                End Select

            End If
        Next

    End Function

    ''' <summary>
    ''' Rotation for frame 2. It follows the same scan as the first timer, but keeps BANNER entries
    ''' only when TIPO is "P3", and it publishes to LINKPROMO3 with BannerBase2 as the fallback. It
    ''' reads ListaBonosCli.Count directly, so the list must already be set, for example by the
    ''' first timer's handler.
    ''' </summary>
    Private Sub tTimerBanners2_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tTimerBanners2.Elapsed

        '-------------------------------------------------------------------
        '18Mayo2013
        '-------------------------------------------------------------------

        tTimerBanners2.Stop()
        Dim oModel As ModelLocator = ModelLocator.GetInstance()
        ' The saved index is kept separately per frame, so the rotations advance independently.
        Dim Aux As Int32 = oModel.BanerMostradodatosbasicos2
        Dim bHayQueMostrarBanner As Boolean = False
        Dim Url_promocion As String = ""


        Dim iDiasParaInicio As Integer = 0
        Dim iDiasParaCaducar As Integer = 0
        Dim bPuedeSerInicio As Boolean = False

        Dim VeceDaLaVuelta As Int32 = 0

        While True

            If VeceDaLaVuelta > oModel.ListaBonosCli.Count + 1 Then
                Exit While
            End If
            If Aux >= oModel.ListaBonosCli.Count Then
                oModel.BanerMostradodatosbasicos2 = 0
                Aux = 0
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "LINKBASICO"
                Url_promocion = BannerBase2
                Exit While
            End If

            VeceDaLaVuelta = VeceDaLaVuelta + 1
            bPuedeSerInicio = True
            Try
                ' Unlike the other two rotations, this one skips BANNER entries unless their TIPO
                ' is "P3".
                If oModel.ListaBonosCli(Aux).TIPO <> "P3" And oModel.ListaBonosCli(Aux).BONO = "BANNER" Then

                    bHayQueMostrarBanner = False
                    Url_promocion = ""

                    Aux = Aux + 1

                    Continue While

                End If
            Catch ex As Exception

            End Try

            Dim ConsumidoT As Int32 = 0
            Dim ConsumidoA As Int32 = 0

            ' Quantity lookup and day counts as in the first rotation. When no bono matches, the
            ' quantities stay 0.
            For Each oBono As clsBono In oModel.ListaBonos

                If oBono.BONO = oModel.ListaBonosCli(Aux).BONO Then
                    ConsumidoT = Val("0" & oBono.CANTIDAD_TOTAL_BONO)
                    ConsumidoA = Val("0" & oBono.CANTIDAD_CONSUMIDA)
                    Exit For
                End If

            Next

            iDiasParaCaducar = DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
            iDiasParaInicio = DateDiff(DateInterval.Day, oModel.ListaBonosCli(Aux).FECINI, Now())


            ' The same ordered condition chain as the first rotation, recorded in the
            ' datosbasicos2 condition and text fields.
            If oModel.ListaBonosCli(Aux).FLAG_NO_AVISAR = "X" Then
                bHayQueMostrarBanner = False
                Url_promocion = ""
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0) And oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "PUNTOS Y FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos2 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0)) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "PUNTOS"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos2 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_INI - iDiasParaInicio >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "INICIO"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos2 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_INICIO
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos2 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).FLAG_SIEMPRE = "X") Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos2 = "SIEMPRE"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos2 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos2 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = IIf(("" & oModel.ListaBonosCli(Aux).URL_INICIO) = "", oModel.ListaBonosCli(Aux).URL_FIN, oModel.ListaBonosCli(Aux).URL_INICIO)
            End If
            If bHayQueMostrarBanner = True Then
                '-------------------------------------------------------------------
                'Añadir codigo de "hay otro? de compatibles"
                '-------------------------------------------------------------------
                Try


                    ' The same compatibility veto as the first rotation, checked against this
                    ' frame's condition name.
                    If Modulos.Utilidades.MiraSiHayOtrosCompatibles(oModel.ListaBonosCli(Aux), oModel.CondicionParaMostrarBannerdatosbasicos2) Then
                        Url_promocion = ""
                        bHayQueMostrarBanner = False

                    End If
                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error en MiraSiHayOtrosCompatibles " & ex.Message, "")
                End Try
            End If
            Aux = Aux + 1

            If bHayQueMostrarBanner = True And Not Url_promocion = "" Then
                ' Saves the index after the shown entry, so the next tick resumes from there.
                oModel.BanerMostradodatosbasicos2 = Aux
                Exit While
            End If

        End While

        If Url_promocion <> "" Then

            ' Frame 2's result goes to LINKPROMO3, which is also the source of its base link.
            oModel.AreaVenta.LINKPROMO3 = Url_promocion
        End If

        If Url_promocion = "" Then
            'Sin idea de que es este codigo 5-7-2012
            If oModel.ListaBonosCli.Count = 0 And Aux = 0 Then
                Exit Sub
            End If


            ' When a pass from index 0 found nothing, the rotation waits for the next interval.
            ' Otherwise it retries from the start after 100 ms.
            If VeceDaLaVuelta = oModel.ListaBonosCli.Count And Aux = 0 Then

                Try
                    Dim s As DateTime = Now
                    tTimerBanners2.Start()
                Catch ex As Exception

                End Try
            Else

                System.Threading.Thread.Sleep(100)

                Dim obj As Object = Nothing
                Dim args1 As ElapsedEventArgs = Nothing
                Try
                    tTimerBanners2_Elapsed(obj, args1)
                Catch ex As Exception

                End Try

            End If
        Else

            Try
                Dim s As DateTime = Now
                tTimerBanners2.Start()
            Catch ex As Exception

            End Try

        End If


        '-------------------------------------------------------------------
        'fin 18Mayo2013
        '-------------------------------------------------------------------



    End Sub

    ''' <summary>
    ''' Rotation for frame 3. It uses the same scan, the "P2" BANNER filter and its own saved index
    ''' BanerMostradodatosbasicos3, with BannerBase3 as the fallback. A chosen URL is written to
    ''' LINKPROMO2, the property the first rotation also writes.
    ''' </summary>
    Private Sub tTimerBanners3_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tTimerBanners3.Elapsed


        tTimerBanners3.Stop()
        Dim oModel As ModelLocator = ModelLocator.GetInstance()
        Dim Aux As Int32 = oModel.BanerMostradodatosbasicos3
        Dim bHayQueMostrarBanner As Boolean = False
        Dim Url_promocion As String = ""


        Dim iDiasParaInicio As Integer = 0
        Dim iDiasParaCaducar As Integer = 0
        Dim bPuedeSerInicio As Boolean = False

        Dim VeceDaLaVuelta As Int32 = 0

        While True

            If VeceDaLaVuelta > oModel.ListaBonosCli.Count + 1 Then
                Exit While
            End If
            ' At the end of the list, the saved index resets and BannerBase3, read from LINKPROMO2
            ' in the constructor, is used.
            If Aux >= oModel.ListaBonosCli.Count Then
                oModel.BanerMostradodatosbasicos3 = 0
                Aux = 0
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "LINKBASICO"
                Url_promocion = BannerBase3
                Exit While
            End If

            VeceDaLaVuelta = VeceDaLaVuelta + 1
            Try
                If oModel.ListaBonosCli(Aux).TIPO <> "P2" And oModel.ListaBonosCli(Aux).BONO = "BANNER" Then

                    bHayQueMostrarBanner = False
                    Url_promocion = ""

                    Aux = Aux + 1

                    Continue While

                End If
            Catch ex As Exception

            End Try

            bPuedeSerInicio = True

            Dim ConsumidoT As Int32 = 0
            Dim ConsumidoA As Int32 = 0

            For Each oBono As clsBono In oModel.ListaBonos

                If oBono.BONO = oModel.ListaBonosCli(Aux).BONO Then
                    ConsumidoT = Val("0" & oBono.CANTIDAD_TOTAL_BONO)
                    ConsumidoA = Val("0" & oBono.CANTIDAD_CONSUMIDA)
                    Exit For
                End If

            Next

            iDiasParaCaducar = DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
            iDiasParaInicio = DateDiff(DateInterval.Day, oModel.ListaBonosCli(Aux).FECINI, Now())


            ' The same ordered condition chain as the first rotation, writing the datosbasicos3
            ' condition and text fields.
            If oModel.ListaBonosCli(Aux).FLAG_NO_AVISAR = "X" Then
                bHayQueMostrarBanner = False
                Url_promocion = ""
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0) And oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "PUNTOS Y FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos3 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf ((ConsumidoT - ConsumidoA) / ConsumidoT < 0.15 And (ConsumidoT - ConsumidoA >= 0)) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "PUNTOS"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos3 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_INI - iDiasParaInicio >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "INICIO"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos3 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_INICIO
            ElseIf (oModel.ListaBonosCli(Aux).DIAS_FIN - iDiasParaCaducar >= 0 And iDiasParaCaducar >= 0) Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "FIN"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos3 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = oModel.ListaBonosCli(Aux).URL_FIN
            ElseIf (oModel.ListaBonosCli(Aux).FLAG_SIEMPRE = "X") Then
                bHayQueMostrarBanner = True
                oModel.CondicionParaMostrarBannerdatosbasicos3 = "SIEMPRE"
                oModel.TextoAMostrar_dias_Bannerdatosbasicos3 = "" & DateDiff(DateInterval.Day, Now(), oModel.ListaBonosCli(Aux).FECPLAZO)
                oModel.TextoAMostrar_Puntos_MostrarBannerdatosbasicos3 = "" & (ConsumidoT - ConsumidoA).ToString
                Url_promocion = IIf(("" & oModel.ListaBonosCli(Aux).URL_INICIO) = "", oModel.ListaBonosCli(Aux).URL_FIN, oModel.ListaBonosCli(Aux).URL_INICIO)
            End If
            If bHayQueMostrarBanner = True Then
                '-------------------------------------------------------------------
                'Añadir codigo de "hay otro? de compatibles"
                '-------------------------------------------------------------------
                Try


                    If Modulos.Utilidades.MiraSiHayOtrosCompatibles(oModel.ListaBonosCli(Aux), oModel.CondicionParaMostrarBannerdatosbasicos3) Then
                        Url_promocion = ""
                        bHayQueMostrarBanner = False

                    End If
                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error en MiraSiHayOtrosCompatibles " & ex.Message, "")
                End Try
            End If
            Aux = Aux + 1

            If bHayQueMostrarBanner = True And Not Url_promocion = "" Then
                ' Saves the next index for frame 3's following tick.
                oModel.BanerMostradodatosbasicos3 = Aux
                Exit While
            End If

        End While

        If Url_promocion <> "" Then
            oModel.AreaVenta.LINKPROMO2 = Url_promocion
        End If

        If Url_promocion = "" Then
            'Sin idea de que es este codigo 5-7-2012
            If oModel.ListaBonosCli.Count = 0 And Aux = 0 Then
                Exit Sub
            End If


            ' When nothing was found, it waits for the next interval if the pass began at 0, and
            ' otherwise pauses 100 ms and rescans from the start.
            If VeceDaLaVuelta = oModel.ListaBonosCli.Count And Aux = 0 Then

                Try
                    Dim s As DateTime = Now
                    tTimerBanners3.Start()
                Catch ex As Exception

                End Try
            Else

                System.Threading.Thread.Sleep(100)

                Dim obj As Object = Nothing
                Dim args1 As ElapsedEventArgs = Nothing
                Try
                    tTimerBanners3_Elapsed(obj, args1)
                Catch ex As Exception

                End Try

            End If
        Else

            Try
                Dim s As DateTime = Now
                tTimerBanners3.Start()
            Catch ex As Exception

            End Try


        End If

        '-------------------------------------------------------------------
        'fin 18Mayo2013
        '-------------------------------------------------------------------



    End Sub


    ''' <summary>
    ''' Premium mode and promotions mode are mutually exclusive. Clearing the promotions checkbox
    ''' here runs its Unchecked handler first, which resets the promotions flag and styling.
    ''' </summary>
    Private Sub btnPremiosPromos_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnPremiosPromos.Checked
        If chkSoloPromos.IsChecked Then
            chkSoloPromos.IsChecked = False
        End If

        Modulos.Utilidades.CreaColorNormal()


        ' When the order is already using an earned premium, the premium-only filter is turned
        ' off. The second-prescription colours are applied and the button stays checked.
        If (ModelLocator.GetInstance.pedido.AprovecharPremioConseguido = True) Then

            Me.DataContext.SoloPremiosHandler(False)
            Modulos.Utilidades.CreaColorSegundaRecetaActivat()

            Exit Sub
        End If


        ' The view model decides whether premium-only mode can be applied. If SOLO_PREMIOS stays
        ' False, the button unchecks itself, which fires the Unchecked handler.
        Me.DataContext.SoloPremiosHandler(True)

        If Not ModelLocator.GetInstance.SOLO_PREMIOS Then
            btnPremiosPromos.IsChecked = False
        Else
            Modulos.Utilidades.CreaColorSegundaRecetaActivat()
        End If

    End Sub

    ''' <summary>
    ''' Restores the promotion styles, turns premium-only filtering off and returns to the normal
    ''' colours.
    ''' </summary>
    Private Sub btnPremiosPromos_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnPremiosPromos.Unchecked
        Modulos.Utilidades.AdjudicaEstilPromos()
        Me.DataContext.SoloPremiosHandler(False)
        Modulos.Utilidades.CreaColorNormal()

    End Sub


    Private Sub chkSoloPromos_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles chkSoloPromos.Checked
        ' Unchecking the premium button fires its Unchecked handler if it was checked, so the two
        ' modes never stay on together.
        btnPremiosPromos.IsChecked = False

        ' If promotions mode is already active, the filter is not run a second time.
        If ModelLocator.GetInstance.SOLO_PROMOCIONES_ACTIVAS = True Then Exit Sub

        Modulos.Utilidades.CreaColorNormal()

        'ordenar los articulos con alguna promoción arriba del todo, marcar, y tomar precio de promoción si corresponde

        Me.DataContext.SoloPromoshandler(True)

        ' If the view model did not enable promotions mode, the checkbox reverts itself. That
        ' fires chkSoloPromos_Unchecked, which resets the flag and styles.
        If Not ModelLocator.GetInstance.SOLO_PROMOCIONES_ACTIVAS Then
            chkSoloPromos.IsChecked = False
        Else
            Modulos.Utilidades.CreaColorPromosActivat()
        End If

    End Sub

    Private Sub chkSoloPromos_Unchecked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles chkSoloPromos.Unchecked
        ' The flag is cleared before the handler runs, so SoloPromoshandler(False) sees promotions
        ' mode as already off.
        ModelLocator.GetInstance.SOLO_PROMOCIONES_ACTIVAS = False
        Me.DataContext.SoloPromoshandler(False)
        Modulos.Utilidades.CreaColorNormal()
        Modulos.Utilidades.AdjudicaEstilPromos()

    End Sub


    ''' <summary>
    ''' Opens the colour options dialog on the same DataContext, so the dialog edits the order
    ''' directly. On confirmation, it rebuilds the colour label's tooltip and highlight from
    ''' OpcionTonoColor and OpcionAlturaGradal.
    ''' </summary>
    Private Sub AbreOpcionesColoracion()
        Dim omc As New MarcoOpcionesColor()
        Dim r As Boolean
        Try
            ' The owner is set to this view's parent as soon as any application window is visible.
            ' Failures are ignored and the dialog opens without an owner.
            For Each W As Object In System.Windows.Application.Current.Windows
                If W.isvisible Then
                    omc.Owner = Me.Parent
                    Exit For
                End If
            Next
        Catch ex As Exception

        End Try


        omc.DataContext = Me.DataContext
        ' ShowDialog returns a nullable Boolean. Assigning it to a Boolean turns a Nothing result
        ' into False, so only an explicit confirmation rebuilds the label.
        r = omc.ShowDialog()

        If r Then
            Dim arrOpciones As String = ""
            ' Tone code "C" or "O" adds one line of text. Code "I" clears the stored option, which
            ' counts as no tone choice when the highlight is decided below.
            If Me.DataContext.pedido.OpcionTonoColor = "C" Then
                arrOpciones = Cylarel.Midetec.Aplicacion.Resources.Strings.mas_claro & vbCrLf
            ElseIf Me.DataContext.pedido.OpcionTonoColor = "O" Then
                arrOpciones = Cylarel.Midetec.Aplicacion.Resources.Strings.mas_oscuro & vbCrLf
            ElseIf Me.DataContext.pedido.OpcionTonoColor = "I" Then
                arrOpciones = ""
                Me.DataContext.pedido.OpcionTonoColor = ""
            End If

            ' Gradient-height codes "1" and "5" append a description. Code "I" clears the stored
            ' option, as with the tone.
            If Me.DataContext.pedido.OpcionAlturaGradal = "1" Then
                arrOpciones &= Cylarel.Midetec.Aplicacion.Resources.Strings.mm_10_mas_bajo
            ElseIf Me.DataContext.pedido.OpcionAlturaGradal = "5" Then
                arrOpciones &= Cylarel.Midetec.Aplicacion.Resources.Strings.mm_5_mas_bajo
            ElseIf Me.DataContext.pedido.OpcionAlturaGradal = "I" Then
                Me.DataContext.pedido.OpcionAlturaGradal = ""
            End If

            ' The label is highlighted when either option remains set. The tooltip format places
            ' the options after the title, a colon and a line break, for example "title:" +
            ' NewLine + "tone" + CrLf + "height".
            If Not String.IsNullOrEmpty(Me.DataContext.pedido.opcionTonoColor) _
                Or Not String.IsNullOrEmpty(Me.DataContext.pedido.opcionAlturaGradal) Then
                Me.lblColor.Background = Brushes.Brown
                Me.lblColor.Foreground = Brushes.White
                Me.lblColor.ToolTip = String.Format("{0}:{2}{1}", Cylarel.Midetec.Aplicacion.Resources.Strings.tooltip_opciones_color, arrOpciones, System.Environment.NewLine)
            Else
                Me.lblColor.Background = Brushes.White
                Me.lblColor.Foreground = Brushes.Black
                Me.lblColor.ToolTip = Cylarel.Midetec.Aplicacion.Resources.Strings.color
            End If

        End If

        omc = Nothing
    End Sub

    Private Sub cmbColoracion_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbColoracion.SelectionChanged
        ' An empty or Nothing selection counts as no colour, so the label returns to plain colours
        ' and its default tooltip.
        If String.IsNullOrEmpty(sender.selectedvalue) Then
            Me.lblColor.Background = Brushes.White
            Me.lblColor.Foreground = Brushes.Black
            Me.lblColor.ToolTip = Cylarel.Midetec.Aplicacion.Resources.Strings.color
        End If
    End Sub

End Class
End Namespace
