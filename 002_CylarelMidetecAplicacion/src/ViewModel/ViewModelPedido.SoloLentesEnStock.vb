' Prepares the two lens drawings of an order and backs the order screen's filter checkboxes: stock
' only, favourites, promotions, prizes and prize suggestions. Each command is a RelayCommand
' created on first read and then cached, paired with an enable function. The promotion, prize and
' suggestion handlers rebuild the shared Model.datosGeneradoresFiltrados and
' Model.datosPremiosFiltrados lists and the chosen promotion or prize. They then call filterLentes
' for "D" and "I", so the lens lists are filtered again against the new state. The prize path can
' also overwrite the order's prescription and sets pedido.EDITAR_GRADUACION, which later handlers
' set back to True.
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports System.Data.Common
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.View
Imports Cylarel.Midetec.ClassLibraryAlroza.Enumeraciones
Imports System.Web.HttpUtility
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports System.ComponentModel

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.BaseDatos
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Model
Imports LensWidget

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

    ''' <summary>
    ''' For each eye, reads the lens type of the eye's JER_EDI_INET from OfertaDAO and from it sets
    ''' the mounting cross (CruzMontajeOD/OI) and the lentilla assigned to LentillaOD/OI. Escala is
    ''' loaded from configuration first. pedido.preparaFormas runs only after both eyes are set.
    ''' </summary>
    Private Sub preparaDibujo()
        Escala = ConfiguracionDAO.getEscala()

        Dim ojoDcho As New lentilla

        'ojo derecho
        Dim sTipoLente As String = OfertaDAO.getTipoLente(pedido.ojoInDerecho.JER_EDI_INET)

        ' Type "B": the mounting cross stays at the origin. The lens position is the offer's
        ' mounting cross, or the origin when the returned lentilla has no Tipo.
        If sTipoLente = "B" Then
            CruzMontajeOD = New Windows.Point(0, 0)

            ojoDcho = OfertaDAO.getLentilla(pedido.ojoInDerecho.JER_EDI_INET)
            If String.IsNullOrEmpty(ojoDcho.Tipo) Then
                ojoDcho.Posicion = New Windows.Point(0, 0)
            Else
                ojoDcho.Posicion = OfertaDAO.getCruzMontaje(pedido.ojoInDerecho.JER_EDI_INET)
            End If
            LentillaOD = ojoDcho

        ElseIf sTipoLente = "P" Then 'si es progresiva ..
            ' Progressive ("P"): the mounting cross comes from the offer, but the lens position
            ' comes from the output eye's ADIC_POSX/ADIC_POSY.
            CruzMontajeOD = OfertaDAO.getCruzMontaje(pedido.ojoInDerecho.JER_EDI_INET)

            ojoDcho = OfertaDAO.getLentilla(pedido.ojoInDerecho.JER_EDI_INET)
            ' Concatenating with "" turns the value into a string, and a Nothing value into an
            ' empty string, before the separator replacement below.
            Dim fila As String = "" & pedido.ojoOutDerecho.ADIC_POSX
            Dim columna As String = "" & pedido.ojoOutDerecho.ADIC_POSY

            fila = fila.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            columna = columna.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

            ' The Y coordinate is made non-negative, so an ADIC_POSY of -4 gives a position of (x,
            ' 4).
            ojoDcho.Posicion = New Windows.Point(fila.ToDouble, Math.Abs(columna.ToDouble))
        Else
            ' Any other lens type gives a cross at the origin and a new, unfilled lentilla.
            CruzMontajeOD = New Windows.Point(0, 0)

            ojoDcho = New lentilla
        End If
        LentillaOD = ojoDcho

        'ojo izquierdo..
        Dim ojoIzdo As lentilla

        ' The left eye follows the same three cases as the right, using ojoInIzquierdo and
        ' ojoOutIzquierdo.
        sTipoLente = OfertaDAO.getTipoLente(pedido.ojoInIzquierdo.JER_EDI_INET)
        If sTipoLente = "B" Then
            CruzMontajeOI = New Windows.Point(0, 0)

            ojoIzdo = OfertaDAO.getLentilla(pedido.ojoInIzquierdo.JER_EDI_INET)
            If String.IsNullOrEmpty(ojoIzdo.Tipo) Then
                ojoIzdo.Posicion = New Windows.Point(0, 0)
            Else
                ojoIzdo.Posicion = OfertaDAO.getCruzMontaje(pedido.ojoInIzquierdo.JER_EDI_INET)
            End If
            LentillaOI = ojoIzdo

        ElseIf sTipoLente = "P" Then 'si es progresiva ..
            CruzMontajeOI = OfertaDAO.getCruzMontaje(pedido.ojoInIzquierdo.JER_EDI_INET)

            ojoIzdo = OfertaDAO.getLentilla(pedido.ojoInIzquierdo.JER_EDI_INET)
            Dim fila As String = "" & pedido.ojoOutIzquierdo.ADIC_POSX
            Dim columna As String = "" & pedido.ojoOutIzquierdo.ADIC_POSY

            fila = fila.Replace(",", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
            columna = columna.Replace(".", System.Threading.Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)

            ojoIzdo.Posicion = New Windows.Point(fila.ToDouble, Math.Abs(columna.ToDouble))
        Else
            CruzMontajeOI = New Windows.Point(0, 0)

            ojoIzdo = New lentilla
        End If
        LentillaOI = ojoIzdo

        ' Runs after LentillaOD and LentillaOI are both assigned.
        pedido.preparaFormas()

    End Sub

#Region "sololentesenstock"
    ''' <summary>
    ''' Each command in this file is built once, on the first read of its property, and the same
    ''' instance is returned afterwards.
    ''' </summary>
    Private _soloStockODCommand As RelayCommand
    Public ReadOnly Property SoloStockODCommand As System.Windows.Input.ICommand
        Get
            If _soloStockODCommand Is Nothing Then
                _soloStockODCommand = New RelayCommand(AddressOf SoloStockODHandler, AddressOf enableStockOD)
            End If
            Return _soloStockODCommand
        End Get
    End Property

    ''' <summary>
    ''' The right-eye stock filter can run only while the right eye has no ADICION, i.e. it is
    ''' Nothing or empty.
    ''' </summary>
    Private Function enableStockOD() As Boolean
        If String.IsNullOrEmpty(pedido.ojoInDerecho.ADICION) Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub SoloStockODHandler(ByVal checked As Boolean)

    End Sub

#End Region 'sólo lentes en stock


    '----------- conjunto de favoritos -------------------------
    Private _soloFavoritosCommand As RelayCommand
    Public ReadOnly Property SoloFavoritosCommand As System.Windows.Input.ICommand
        Get
            If _soloFavoritosCommand Is Nothing Then
                _soloFavoritosCommand = New RelayCommand(AddressOf soloFavoritosHandler, AddressOf enableFavoritos)
            End If
            Return _soloFavoritosCommand
        End Get
    End Property


    ''' <summary>
    ''' Besides reporting availability, clears SOLO_FAVORITOS whenever the favourites list is empty,
    ''' so the checkbox cannot stay on without favourites.
    ''' </summary>
    Private Function enableFavoritos() As Boolean

        If Model.DatosConfig.listaFavoritos.Count = 0 Then
            SOLO_FAVORITOS = False
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Refuses to turn on with an empty favourites list. Otherwise it filters the lenses again and
    ''' saves the choice to configuration as "S" or "N".
    ''' </summary>
    Private Sub soloFavoritosHandler(ByVal checked As Boolean)
        'solicita configurar los Favoritos.

        If checked And (Model.DatosConfig.listaFavoritos.Count = 0) Then
            MsgBox("No se permite seleccionar FAVORITAS si no tiene asignada ninguna lente favorita")
            SOLO_FAVORITOS = False
            Exit Sub
        End If

        ' Only the "D" side is filtered again here.
        filterLentes("D")

        'actualizamos la configuración
        If checked Then
            ' The saved flag follows the checkbox: "S" when checked, "N" when cleared.
            ConfiguracionDAO.updateSOLOFAVORITOS("S")
        Else
            ConfiguracionDAO.updateSOLOFAVORITOS("N")
        End If
    End Sub

    Private _soloStockOICommand As RelayCommand
    Public ReadOnly Property SoloStockOICommand As System.Windows.Input.ICommand
        Get
            If _soloStockOICommand Is Nothing Then
                _soloStockOICommand = New RelayCommand(AddressOf SoloStockOIHandler, AddressOf enableStockOI)
            End If
            Return _soloStockOICommand
        End Get
    End Property

    ''' <summary>
    ''' The left-eye stock filter can run only while the left eye has no ADICION.
    ''' </summary>
    Private Function enableStockOI() As Boolean
        If String.IsNullOrEmpty(pedido.ojoInIzquierdo.ADICION) Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub SoloStockOIHandler(ByVal checked As Boolean)

    End Sub

    Private _ListaPromos As List(Of clsZUNL_PROM_PROMO)
    ''' <summary>
    ''' Setting the list raises PropertyChanged("ListaPromos"). The promotion handler below reads
    ''' Model.ListaPromos, not this property.
    ''' </summary>
    Public Property ListaPromos As List(Of clsZUNL_PROM_PROMO)
        Set(value As List(Of clsZUNL_PROM_PROMO))
            _ListaPromos = value
            OnPropertyChanged("ListaPromos")
        End Set
        Get
            Return _ListaPromos
        End Get
    End Property

    Private _soloPromosCommand As RelayCommand
    Public ReadOnly Property SoloPromosCommand As System.Windows.Input.ICommand
        Get
            If _soloPromosCommand Is Nothing Then
                _soloPromosCommand = New RelayCommand(AddressOf SoloPromosHandler, AddressOf enablePromosOD)
            End If
            Return _soloPromosCommand
        End Get
    End Property

    ''' <summary>
    ''' The promotions command is always enabled.
    ''' </summary>
    Private Function enablePromosOD() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Checked: reloads all promotions, keeps the generator and prize products of currently valid
    ''' promotions, reduces each list to one row per JERGA_EDI and filters both eyes. Unchecked:
    ''' clears the filtered lists and the chosen promotion, filters both eyes again and re-enables
    ''' prescription editing.
    ''' </summary>
    Public Sub SoloPromosHandler(ByVal checked As Boolean)
        If checked = True Then
            'cada vez que entramos en promociones cargamos la BBDD con las promociones y luego se filtra
            Dim eOK As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR
            Dim mensaje As String = ""
            ' Any exception from the download is ignored, and processing continues with whatever
            ' Model.ListaPromos holds.
            Try
                Dim accion = ""
                Dim eRes As Enumeraciones.eErrores
                eRes = Enumeraciones.eErrores.enumERROR
                eRes = Utilidades.DescarregaTotesLesPromos(accion)
            Catch ex As Exception

            End Try

            ' The state is set to "all promotions": SOLO_PROMO_ESCOGIDA becomes "TODAS" and the
            ' checkbox text is reset.
            Model.SOLO_PROMOCIONES_ACTIVAS = True
            Model.SOLO_PROMO_ESCOGIDA = Resources.Strings.primera_pareja
            SOLO_PROMO_ESCOGIDA = "TODAS"
            TextoChkSoloPromos = Resources.Strings.primera_pareja

            Dim msg As String = ""
            Dim eError As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR
            ' The filtered lists are emptied first, so each check rebuilds them from scratch
            ' rather than appending.
            Model.datosGeneradoresFiltrados.Clear()
            Model.datosPremiosFiltrados.Clear()

            Dim PromosGenerador As New List(Of clsZES_PROM_PROD)
            Dim PromosPremio As New List(Of clsZES_PROM_PROD)

            ' A promotion counts as current only when ESTADO is "V" and Now lies between FECHA_INI
            ' and the end of the day FECHA_FIN. Both end dates are inclusive.
            For Each item In Model.ListaPromos
                If item.ESTADO <> "V" Then
                    Continue For
                End If
                If Now < item.FECHA_INI Then
                    Continue For
                End If
                If Today > item.FECHA_FIN Then
                    Continue For
                End If

                'promoción vigente ..
                For Each oGen In Model.datosGeneradores
                    If oGen.PROMO = item.PROMO Then
                        PromosGenerador.Add(oGen)
                    End If
                Next

                For Each oGen In Model.datosPremios
                    If oGen.PROMO = item.PROMO Then
                        PromosPremio.Add(oGen)
                    End If
                Next

            Next
            ' After sorting, a row is kept only if its JERGA_EDI differs from the previous kept
            ' row. This drops adjacent duplicates only: the sequence A, A, B, A keeps A, B, A.
            ' Full removal depends on ComparaSoloPromosIndiceGrupo placing equal JERGA_EDI values
            ' together.
            PromosGenerador.Sort(AddressOf ComparaSoloPromosIndiceGrupo)
            Dim currentItem As String = ""
            For Each ogen In PromosGenerador
                If ogen.JERGA_EDI <> currentItem Then
                    Model.datosGeneradoresFiltrados.Add(ogen)
                    currentItem = ogen.JERGA_EDI
                End If
            Next

            PromosPremio.Sort(AddressOf ComparaSoloPromosIndiceGrupo)
            currentItem = ""
            For Each oPremio In PromosPremio
                If oPremio.JERGA_EDI <> currentItem Then
                    Model.datosPremiosFiltrados.Add(oPremio)
                    currentItem = oPremio.JERGA_EDI
                End If
            Next

            ' Turning promotions on clears SOLO_PREMIOS on the instance that
            ' ModelLocator.GetInstance returns.
            ModelLocator.GetInstance.SOLO_PREMIOS = False

            ' SOLO_PROMO_ESCOGIDA was set to "TODAS" above, so in this branch both eyes are always
            ' filtered again.
            If SOLO_PROMO_ESCOGIDA <> "" Then
                filterLentes("D")
                filterLentes("I")
            End If
        Else
            ' Unchecking resets the promotion state and filters both eyes without promotion
            ' restrictions.
            Model.datosGeneradoresFiltrados.Clear()
            Model.datosPremiosFiltrados.Clear()
            Model.SOLO_PROMO_ESCOGIDA = ""
            SOLO_PROMO_ESCOGIDA = ""
            TextoChkSoloPromos = Resources.Strings.primera_pareja
            filterLentes("D")
            filterLentes("I")
            pedido.EDITAR_GRADUACION = True
        End If

    End Sub

    Private _SOLO_PROMO_ESCOGIDA As String
    ''' <summary>
    ''' Unlike the other properties here, this setter raises no PropertyChanged, so bindings are not
    ''' told when it changes.
    ''' </summary>
    Public Property SOLO_PROMO_ESCOGIDA As String
        Set(value As String)
            _SOLO_PROMO_ESCOGIDA = value
        End Set
        Get
            Return _SOLO_PROMO_ESCOGIDA
        End Get
    End Property

    Private _TextoChkSoloPromos As String
    ''' <summary>
    ''' Holds the promotions checkbox label and notifies bindings when it changes.
    ''' </summary>
    Public Property TextoChkSoloPromos As String
        Set(value As String)
            _TextoChkSoloPromos = value
            OnPropertyChanged("TextoChkSoloPromos")
        End Set
        Get
            Return _TextoChkSoloPromos
        End Get
    End Property

    '-------------------
    Private _soloPremiosCommand As RelayCommand
    Public ReadOnly Property SoloPremiosCommand As System.Windows.Input.ICommand
        Get
            If _soloPremiosCommand Is Nothing Then
                _soloPremiosCommand = New RelayCommand(AddressOf SoloPremiosHandler, AddressOf enablePremiosOD)
            End If
            Return _soloPremiosCommand
        End Get
    End Property

    Private Function enablePremiosOD() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Checked: fetches the client's prize offers and lets the user pick one in a modal popup. It
    ''' may copy the prize's prescription into the order and lock editing, then filters the lenses
    ''' again. Unchecked: clears all prize state, including the PrimerPedidoParaPremio fields.
    ''' </summary>
    Public Sub SoloPremiosHandler(ByVal checked As Boolean)
        If checked = True Then

            Dim eRes As Enumeraciones.eErrores = Enumeraciones.eErrores.enumERROR
            Dim RespuestaServidor As String = ""

            Dim i As Integer

            ' Tries the service up to six times (i = 0 to 5) and stops at the first enumOK.
            For i = 0 To 5
                eRes = ServicioInfoBonos.executeObtenerPromosPremios(Model.ListaPromosPremios, Model.Cliente.CLIENTESAP, Model.AreaVenta.ORG_VENTA, Model.AreaVenta.CANAL_DIST, Model.AreaVenta.SECTOR, RespuestaServidor)
                If eRes = Enumeraciones.eErrores.enumOK Then
                    Exit For
                End If
            Next


            ' When all six attempts fail, the user is told and no prize state is changed.
            If eRes <> Enumeraciones.eErrores.enumOK Then
                MsgBox("Error en comunicación. Inténtalo más tarde")
                Exit Sub
            End If

            'mostrar pantalla seleccionar premios
            Dim w As New View.Comun.PopUpSeleccionPremio()
            ' The left button is hidden, the centre button cancels and the right button accepts.
            ' The grid and the order's reference and prescription for both eyes are shown for
            ' context.
            w.btnIzqdo.Visibility = Windows.Visibility.Collapsed
            w.btnCentral.Content = Resources.Strings.cancelar
            w.btnDcho.Content = Resources.Strings.aceptar
            w.dtgPremios.ItemsSource = Model.ListaPromosPremios
            w.ref.Text = pedido.CABIN.REF_CLIENT
            w.esfOD.Text = pedido.ojoInDerecho.ESFERA_CON_SIGNO
            w.cilOD.Text = pedido.ojoInDerecho.CILINDRO_CON_SIGNO
            w.ejeOD.Text = pedido.ojoInDerecho.EJE
            w.adiOD.Text = pedido.ojoInDerecho.ADICION

            w.esfOI.Text = pedido.ojoInIzquierdo.ESFERA_CON_SIGNO
            w.cilOI.Text = pedido.ojoInIzquierdo.CILINDRO_CON_SIGNO
            w.ejeOI.Text = pedido.ojoInIzquierdo.EJE
            w.adiOI.Text = pedido.ojoInIzquierdo.ADICION


            Try
                ' The first visible application window becomes the popup's owner. Any error while
                ' searching is ignored, and the popup then opens without an owner.
                For Each e In Windows.Application.Current.Windows
                    If e.isvisible Then
                        w.Owner = e
                        Exit For

                    End If
                Next

            Catch ex As Exception
            End Try

            ' Blocks until the popup closes, and then its sBotonSeleccionado is read.
            w.ShowDialog()

            ' The previous prize is dropped before the result is read, so cancelling leaves no
            ' prize chosen.
            Model.PREMIO_ESCOGIDO = Nothing

            ' "D" is the right-hand accept button. The first grid row with seleccion set becomes
            ' the chosen prize, and the steps below read its members, so this branch expects such
            ' a row.
            If w.sBotonSeleccionado = "D" Then
                For Each item In w.dtgPremios.ItemsSource
                    If item.seleccion Then
                        Model.PREMIO_ESCOGIDO = item
                        Exit For
                    End If
                Next

                RespuestaServidor = ""
                eRes = Enumeraciones.eErrores.enumERROR
                Model.datosGeneradoresFiltrados.Clear()
                Model.datosPremiosFiltrados.Clear()
                Model.SOLO_PROMO_ESCOGIDA = ""
                SOLO_PROMO_ESCOGIDA = ""

                ' Prize mode is switched on and any chosen promotion is cleared, so the two modes
                ' do not stay active together.
                Model.SOLO_PREMIOS = True

                'si el premio escogido no permite graduar
                If Model.PREMIO_ESCOGIDO.FLAG_GRAD = "X" Then
                    ' Prescription editing is locked so the values copied from the prize stay as
                    ' given.
                    pedido.EDITAR_GRADUACION = False

                    'aplicamos el input del usuario al pedido
                    If Model.PREMIO_ESCOGIDO.SELECCION_OD = True Or (Model.PREMIO_ESCOGIDO.SELECCION_OD = False And Model.PREMIO_ESCOGIDO.SELECCION_OI = False) Then
                        ' A side is overwritten when the prize selects it, or when it selects
                        ' neither side. So SELECCION_OD alone changes only the right eye, and
                        ' neither flag changes both eyes.
                        With pedido.ojoInDerecho
                            ' Sign and magnitude are joined as text, e.g. "-" and "2.00" give
                            ' "-2.00".
                            .ESFERA_CON_SIGNO = Model.PREMIO_ESCOGIDO.Z_SIGNO_ES_OD & Model.PREMIO_ESCOGIDO.Z_ESFERA_OD
                            .CILINDRO_CON_SIGNO = Model.PREMIO_ESCOGIDO.Z_SIGNO_CL_OD & Model.PREMIO_ESCOGIDO.Z_CILINDRO_OD
                            .EJE = Model.PREMIO_ESCOGIDO.ZEJE_OD
                            .ADICION = Model.PREMIO_ESCOGIDO.ZADICION_OD
                        End With
                    End If
                    If Model.PREMIO_ESCOGIDO.SELECCION_OI = True Or (Model.PREMIO_ESCOGIDO.SELECCION_OD = False And Model.PREMIO_ESCOGIDO.SELECCION_OI = False) Then
                        With pedido.ojoInIzquierdo
                            .ESFERA_CON_SIGNO = Model.PREMIO_ESCOGIDO.Z_SIGNO_ES_OI & Model.PREMIO_ESCOGIDO.Z_ESFERA_OI
                            .CILINDRO_CON_SIGNO = Model.PREMIO_ESCOGIDO.Z_SIGNO_CL_OI & Model.PREMIO_ESCOGIDO.Z_CILINDRO_OI
                            .EJE = Model.PREMIO_ESCOGIDO.ZEJE_OI
                            .ADICION = Model.PREMIO_ESCOGIDO.ZADICION_OI
                        End With
                    End If

                End If

                ' Every prize product with the same PROMO and GRUPO as the chosen prize is added
                ' to the generators' filtered list.
                For Each oPromoProd In Model.datosPremios
                    If oPromoProd.PROMO = Model.PREMIO_ESCOGIDO.PROMO Then
                        If oPromoProd.GRUPO = Model.PREMIO_ESCOGIDO.GRUPO Then
                            Model.datosGeneradoresFiltrados.Add(oPromoProd)
                        End If
                    End If
                Next

                ' The order's filters are cleared first. The lenses are filtered again only when
                ' the prize has a non-empty CLAVE_PREM.
                limpiaFiltrosPedido(pedido)
                If Model.PREMIO_ESCOGIDO.CLAVE_PREM <> "" Then
                    filterLentes("D")
                    filterLentes("I")
                End If
            Else
                ' Closing the popup any other way discards the filtered lists and the prize, and
                ' re-enables prescription editing.
                Model.datosGeneradoresFiltrados.Clear()
                Model.datosPremiosFiltrados.Clear()
                Model.PREMIO_ESCOGIDO = Nothing
                pedido.EDITAR_GRADUACION = True
            End If
            w = Nothing
        Else
            ' Unchecking ends prize mode, filters both eyes again and clears the values kept from
            ' the first order for a prize.
            Model.datosGeneradoresFiltrados.Clear()
            Model.datosPremiosFiltrados.Clear()
            Model.SOLO_PREMIOS = False
            Model.PREMIO_ESCOGIDO = Nothing
            pedido.EDITAR_GRADUACION = True
            filterLentes("D")
            filterLentes("I")

            ' All six PrimerPedidoParaPremio values are reset to empty strings.
            Model.PrimerPedidoParaPremio_jerga_OD = ""
            Model.PrimerPedidoParaPremio_jerga_OI = ""
            Model.PrimerPedidoParaPremio_Fotocromico = ""
            Model.PrimerPedidoParaPremio_Coloracion = ""
            Model.PrimerPedidoParaPremio_Color = ""
            Model.PrimerPedidoParaPremio_Tono = ""
        End If


    End Sub


    '-------------------
    Private _SugerirPremiosCommand As RelayCommand
    Public ReadOnly Property SugerirPremiosCommand As System.Windows.Input.ICommand
        Get
            If _SugerirPremiosCommand Is Nothing Then
                _SugerirPremiosCommand = New RelayCommand(AddressOf SugerirPremiosHandler, AddressOf enableSugerirPremios)
            End If
            Return _SugerirPremiosCommand
        End Get
    End Property
    Private Function enableSugerirPremios() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Suggests prizes from the right eye's lens. It keeps the prize rows whose JERGA_EDI equals
    ''' that lens code and all generator rows in the same groups, then filters both eyes.
    ''' </summary>
    Private Sub SugerirPremiosHandler(ByVal checked As Boolean)

        ' With no right-eye lens code there is nothing to match, so the filtered lists and the
        ' chosen prize are cleared and nothing is filtered again.
        If String.IsNullOrEmpty(pedido.ojoInDerecho.JER_EDI_INET) Then
            Model.datosGeneradoresFiltrados.Clear()
            Model.datosPremiosFiltrados.Clear()
            Model.PREMIO_ESCOGIDO = Nothing
            Exit Sub
        End If

        Dim msg As String = ""
        Model.datosGeneradoresFiltrados.Clear()
        Model.datosPremiosFiltrados.Clear()

        Dim jergaOD As String = pedido.ojoInDerecho.JER_EDI_INET
        Dim jergaOI As String = pedido.ojoInIzquierdo.JER_EDI_INET
        Model.SOLO_PROMO_ESCOGIDA = ""
        SOLO_PROMO_ESCOGIDA = ""

        ' Only the right eye's JER_EDI_INET is used for matching.
        For Each premioItem In Model.datosPremios
            If premioItem.JERGA_EDI = jergaOD Then
                Model.datosPremiosFiltrados.Add(premioItem)
            End If
        Next
        ' Collects each GRUPO once. Prizes in groups G1, G1 and G2 give the list [G1, G2].
        Dim listaGruposPremiosValidos As New List(Of String)
        For Each premio In Model.datosPremiosFiltrados
            If listaGruposPremiosValidos.Contains(premio.GRUPO) Then
                Continue For
            End If
            listaGruposPremiosValidos.Add(premio.GRUPO)
        Next

        ' Generator rows whose GRUPO is not in that list are skipped.
        For Each genItem In Model.datosGeneradores
            If Not listaGruposPremiosValidos.Contains(genItem.GRUPO) Then
                Continue For
            End If
            Model.datosGeneradoresFiltrados.Add(genItem)
        Next



        Dim datosFiltrados = (From datosPremios In Model.datosPremios Where datosPremios.JERGA_EDI = jergaOD Select datosPremios)
        ' Both eyes are filtered again against the new lists.
        filterLentes("D")
        filterLentes("I")

    End Sub

#Region "Pedido"


#End Region
End Class
End Namespace
