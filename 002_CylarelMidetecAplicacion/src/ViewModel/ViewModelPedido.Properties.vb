' Holds the bindable state of the order-entry view model: the order being edited and a second
' order for comparison, plus visibility and enable flags for the screen's blocks, promos and lens
' options. Almost every setter stores its value and then raises a change notification under the
' property's own name, so views bound by name refresh. A few setters also update other properties:
' expanding the supplements panel switches the promo banners, clearing IgualOjos re-enables each
' eye's block from its prescription, and replacing the order moves this screen's change handlers
' onto the new instance. The last method rebuilds the second-pair frame's EAN code from the
' current order's frame data.
Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

#Region "Properties"

    ''' <summary>
    ''' The two promo flags are written by isExpandedSuplementos as well as by their own setters, so
    ''' any caller that sets them can be overridden by the next expand or collapse.
    ''' </summary>
    Private _showSmallPromo As Boolean
    Private _showLargePromo As Boolean
    Private _showPromoMAXIMA As Boolean
    Private _showModEspesorMAXIMA As Boolean
    Private _TextoOptimMaxima As String

    ''' <summary>
    ''' An auto-property with no change notification, so replacing the list or changing its contents
    ''' does not refresh bound views.
    ''' </summary>
    Property Suplementos As List(Of String)

    ''' <summary>
    ''' A second order used for comparison; unlike pedido, its setter attaches no change handlers,
    ''' so edits to it do not reach OjoInChange, CabFrmChange or OnDatosCabINCambiados.
    ''' </summary>
    Private _pedidoComparar As ClassLibraryAlroza.EntidadesAlroza.clsPedido
    Private _pedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido
    ''' <summary>
    ''' True once nuevoPedido has run: from then on each order set here gets this screen's change
    ''' handlers. Helper instances that only borrow an order (New(String)) attach none.
    ''' </summary>
    Private bHandlersPedido As Boolean

    Private _igualOjos As Boolean
    Private _igualSuplementos As Boolean
    Private _igualOjosActivo As Boolean
    Private _bloqueODActivo As Boolean
    Private _bloqueFFSODActivo As Boolean
    Private _bloqueFFSOIActivo As Boolean
    Private _bloqueOIActivo As Boolean
    Private _bloqueTratComunesActivo As Boolean
    Private _enableSoloOjoInformado As Boolean
    Private _showDiametrosEspOD As Boolean
    Private _bPermiteEditarLenteOD As Boolean
    Private _bPermiteEditarLenteOI As Boolean
    Private _bTieneDatosAdicionalesPosUsoConValorPorDefecto As Boolean
    Private _bTieneDatosAdicionalesPosUso As Boolean

    Private _sGradResultanteOD As String
    Private _sGradResultanteOI As String

    Private _showDescentramientoNasal As Boolean
    Private _showBaseEspecial As Boolean
    Private _showPrisma1 As Boolean
    Private _showPrisma2 As Boolean
    Private _showSTOD As Boolean
    Private _showSTOI As Boolean
    Private _showMacroTallaOD As Boolean
    Private _showMacroTallaOI As Boolean
    Private _showSuplementosFFS As Boolean
    Private _showSoloStock As Boolean
    Private _showFavoritos As Boolean

    Private _bSuplVieneDeComparar As Boolean
    Private _bEstaComparando As Boolean
    Private _SOLO_FAVORITOS As Boolean

    Private _bLenteSeleccionada As Boolean
    Private _bEsFavorita As Boolean
    Private _bNoEsFavorita As Boolean
    Private _bFavoritoEnabled As Boolean
    Private _bTieneForma As Boolean
    Private _bBaseAutomatica As Boolean
    Private _bMuestraDatosAdicionalesOpcionales As Boolean
    Private _bMuestraCbxDatosOpcionales As Boolean

    ''' <summary>
    ''' Backing value for dHoraInicioRegistro, whose setter raises no notification.
    ''' </summary>
    Private _dHoraInicioRegistro As Date

    ''' <summary>
    ''' Expanding or collapsing the supplements panel also decides which promo banners show, and on
    ''' expand it may show a one-time notice.
    ''' </summary>
    Property isExpandedSuplementos As Boolean
        Get
            Return _isExpandedSuplementos
        End Get
        Set(value As Boolean)
            ' The field is stored before the promo logic runs, so anything reacting to the promo
            ' notifications already sees the new expanded state.
            _isExpandedSuplementos = value
            ' On expand, the promos are hidden when supplements are shown. Otherwise only the
            ' large promo is turned on, for example expanding with showSuplementos False leaves
            ' showSmallPromo as it was and sets showLargePromo True.
            If (_isExpandedSuplementos) Then
                If showSuplementos Then
                    showSmallPromo = False
                    showLargePromo = False
                Else
                    showLargePromo = True
                End If
            Else
                ' On collapse, promos return only while the additional-data panel is hidden and
                ' neither the basket nor the alert panel is expanded. With supplements shown both
                ' banners come back, without them only the large one. This branch never sets a
                ' promo to False.
                If Not _showDatosAdicionales Then
                    If showSuplementos Then
                        If (Not Me.Model.CestaIsExpanded And Not Me.Model.AlertIsExpanded) Then
                            showSmallPromo = True
                            showLargePromo = True
                        End If
                    Else
                        If (Not Me.Model.CestaIsExpanded And Not Me.Model.AlertIsExpanded) Then
                            showLargePromo = True
                        End If
                    End If
                End If
            End If
            ' Notification is raised before the notice below, so the panel state is published
            ' before the modal dialog blocks this setter.
            OnPropertyChanged("isExpandedSuplementos")

            ' The notice runs only when the panel is being expanded and the current time is still
            ' before the cutoff in this condition. Collapsing never reaches it.
            If value And Now < "#2019-01-01#" Then
                'Excepción de tema de igual suplementos
                Dim baseDatosLocal As String = System.Configuration.ConfigurationManager.AppSettings("BaseDatosLocal")
                Dim sqlite As Aplicacion.Model.clsSQLite = Nothing
                Select Case (baseDatosLocal)
                    Case "SQLite"
                        sqlite = New Aplicacion.Model.clsSQLite(Me.Model.Cliente.CLIENTE)
                    Case Else
                        Modulos.LogAlroza.EscribirEventLog(Aplicacion.Resources.Strings.error_tipo_de_base_de_datos_desconocida, "Utilidades.ActualizarOfertaOFFLine")
                End Select
                ' AndAlso stops ExisteBD from being called on Nothing, and a local database that
                ' does not exist skips the notice silently.
                If (sqlite IsNot Nothing AndAlso sqlite.ExisteBD()) Then
                    sqlite.Conectar()
                    ' The notice appears only when REGISTRO_AVISOS returns False for the key
                    ' "001-Boton Suplementos". The same key is written by the insert below.
                    If (Not sqlite.REGISTRO_AVISOS("001-Boton Suplementos")) Then
                        Dim mb As New Aplicacion.View.Comun.PopUpAvisoGenerico()
                        With mb
                            ' Only the central button stays visible, labelled with the
                            ' acknowledgement text, so the dialog can only be dismissed.
                            .btnDcho.Visibility = Windows.Visibility.Collapsed
                            .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                            .btnCentral.Content = Aplicacion.Resources.Strings.entendido
                            .txtTextoMsgBox.Text = Aplicacion.Resources.Strings.aviso_eliminacion_boton_igual_suplementos
                        End With
                        ' ParentWindow is the fallback owner. The loop below replaces it with the
                        ' first visible application window. Any exception from the late-bound
                        ' isvisible call is swallowed, which leaves the owner unchanged.
                        mb.Owner = ParentWindow
                        Try
                            For Each ventana As Object In System.Windows.Application.Current.Windows
                                If (ventana.isvisible) Then
                                    mb.Owner = ventana
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                        ' ShowDialog blocks, so the property setter does not return until the user
                        ' closes the notice.
                        mb.ShowDialog()
                        ' IsChecked is a nullable Boolean; only a checked box stores the
                        ' acceptance. Unchecked or indeterminate means the notice is shown again
                        ' on the next qualifying expand.
                        If (mb.cbxNoVolveraMostrar.IsChecked) Then
                            sqlite.Conectar()
                            sqlite.EjecutarComando("INSERT INTO REGISTRO_AVISOS (AVISO,ESTAACEPTADO, FECHA) VALUES ('001-Boton Suplementos','S',date('now'))")
                        End If
                    End If
                End If
            End If
        End Set
    End Property

    Property showSmallPromo As Boolean
        Get
            Return _showSmallPromo
        End Get
        Set(value As Boolean)
            _showSmallPromo = value
            OnPropertyChanged("showSmallPromo")
        End Set
    End Property

    Property showLargePromo As Boolean
        Get
            Return _showLargePromo
        End Get
        Set(value As Boolean)
            _showLargePromo = value
            OnPropertyChanged("showLargePromo")
        End Set
    End Property

    Property showPromoMAXIMA As Boolean
        Get
            Return _showPromoMAXIMA
        End Get
        Set(value As Boolean)
            _showPromoMAXIMA = value
            OnPropertyChanged("showPromoMAXIMA")
        End Set
    End Property

    Property showModEspesorMAXIMA As Boolean
        Get
            Return _showModEspesorMAXIMA
        End Get
        Set(value As Boolean)
            _showModEspesorMAXIMA = value
            OnPropertyChanged("showModEspesorMAXIMA")
        End Set
    End Property

    Property TextoOptimMaxima As String
        Get
            Return _TextoOptimMaxima
        End Get
        Set(value As String)
            _TextoOptimMaxima = value
            OnPropertyChanged("TextoOptimMaxima")
        End Set
    End Property

    ''' <summary>
    ''' Stores the comparison order and notifies. Nothing is attached to or detached from it.
    ''' </summary>
    Property pedidoComparar As ClassLibraryAlroza.EntidadesAlroza.clsPedido
        Get
            Return _pedidoComparar
        End Get
        Set(value As ClassLibraryAlroza.EntidadesAlroza.clsPedido)
            _pedidoComparar = value
            OnPropertyChanged("pedidoComparar")
        End Set
    End Property

    ''' <summary>
    ''' The order being edited. Once bHandlersPedido is set, each new non-null instance gets
    ''' OjoInChange, CabFrmChange and OnDatosCabINCambiados, and the previous one loses them.
    ''' </summary>
    Property pedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido
        Get
            Return _pedido
        End Get
        Set(value As ClassLibraryAlroza.EntidadesAlroza.clsPedido)
            ' A replaced order (the lab's reply to a send, a loaded order) hands its handlers on.
            If bHandlersPedido AndAlso value IsNot Nothing AndAlso value IsNot _pedido Then
                ' Handlers are removed before the new ones are added, so the old instance stops
                ' driving this screen. Skipping the removal would let edits to a discarded order
                ' still fire these handlers.
                If _pedido IsNot Nothing Then
                    RemoveHandler _pedido.datosOjoInCambiados, AddressOf OjoInChange
                    RemoveHandler _pedido.datosCabFrmCambiados, AddressOf CabFrmChange
                    RemoveHandler _pedido.datosCabINCambiados, AddressOf OnDatosCabINCambiados
                End If
                ' Handlers are wired before _pedido is replaced and before the notification, so
                ' listeners reacting to "pedido" already see an order whose changes reach this
                ' view model. Setting the same instance again, or Nothing, skips this block, so no
                ' handler is added twice.
                AddHandler value.datosOjoInCambiados, AddressOf OjoInChange
                AddHandler value.datosCabFrmCambiados, AddressOf CabFrmChange
                AddHandler value.datosCabINCambiados, AddressOf OnDatosCabINCambiados
            End If
            _pedido = value
            OnPropertyChanged("pedido")
        End Set
    End Property

    ''' <summary>
    ''' Toggles equal-eyes mode and adjusts both eye blocks before notifying, so bound views receive
    ''' the block changes first.
    ''' </summary>
    Property IgualOjos As Boolean
        Get
            Return _igualOjos
        End Get
        Set(value As Boolean)
            _igualOjos = value
            ' Turning the mode off re-enables each eye's block only when recetaValida accepts that
            ' eye's prescription. For example, a valid OD with an invalid OI gives BloqueODActivo
            ' True and BloqueOIActivo False.
            If (Not value) Then
                BloqueOIActivo = recetaValida("OI")
                BloqueODActivo = recetaValida("OD")
            End If
            ' Turning the mode on disables the OI block only when the OD block is active, since
            ' Not value is False here. With OD inactive, OI keeps its current state.
            If (BloqueODActivo And value) Then
                BloqueOIActivo = Not value
            End If
            OnPropertyChanged("IgualOjos")
        End Set
    End Property

    Property IgualSuplementos As Boolean
        Get
            Return _igualSuplementos
        End Get
        Set(value As Boolean)
            _igualSuplementos = value
            OnPropertyChanged("IgualSuplementos")
        End Set
    End Property

    Property IgualOjosActivo As Boolean
        Get
            Return _igualOjosActivo
        End Get
        Set(value As Boolean)
            _igualOjosActivo = value
            OnPropertyChanged("IgualOjosActivo")
        End Set
    End Property

    Property BloqueODActivo As Boolean
        Get
            Return _bloqueODActivo
        End Get
        Set(value As Boolean)
            _bloqueODActivo = value
            OnPropertyChanged("BloqueODActivo")
        End Set
    End Property

    Property BloqueFFSODActivo As Boolean
        Get
            Return _bloqueFFSODActivo
        End Get
        Set(value As Boolean)
            _bloqueFFSODActivo = value
            OnPropertyChanged("BloqueFFSODActivo")
        End Set
    End Property

    Property BloqueFFSOIActivo As Boolean
        Get
            Return _bloqueFFSOIActivo
        End Get
        Set(value As Boolean)
            _bloqueFFSOIActivo = value
            OnPropertyChanged("BloqueFFSOIActivo")
        End Set
    End Property

    Property BloqueOIActivo As Boolean
        Get
            Return _bloqueOIActivo
        End Get
        Set(value As Boolean)
            _bloqueOIActivo = value
            OnPropertyChanged("BloqueOIActivo")
        End Set
    End Property

    ''' <summary>
    ''' Declared without a type, so the property is Object. The setter converts the assigned value
    ''' to the Boolean field, and the getter returns that Boolean boxed.
    ''' </summary>
    Property BloqueTratComunesActivo
        Get
            Return _bloqueTratComunesActivo
        End Get
        Set(value)
            _bloqueTratComunesActivo = value
            OnPropertyChanged("BloqueTratComunesActivo")
        End Set
    End Property

    Property EnableSoloOjoInformado As Boolean
        Get
            Return _enableSoloOjoInformado
        End Get
        Set(value As Boolean)
            _enableSoloOjoInformado = value
            OnPropertyChanged("EnableSoloOjoInformado")
        End Set
    End Property

    Property showDiametrosEspOD As Boolean
        Get
            Return _showDiametrosEspOD
        End Get
        Set(value As Boolean)
            _showDiametrosEspOD = value
            OnPropertyChanged("showDiametrosEspOD")
        End Set
    End Property

    Property bPermiteEditarLenteOD As Boolean
        Get
            Return _bPermiteEditarLenteOD
        End Get
        Set(value As Boolean)
            _bPermiteEditarLenteOD = value
            OnPropertyChanged("bPermiteEditarLenteOD")
        End Set
    End Property

    Property bPermiteEditarLenteOI As Boolean
        Get
            Return _bPermiteEditarLenteOI
        End Get
        Set(value As Boolean)
            _bPermiteEditarLenteOI = value
            OnPropertyChanged("bPermiteEditarLenteOI")
        End Set
    End Property

    Property bTieneDatosAdicionalesPosUsoConValorPorDefecto As Boolean
        Get
            Return _bTieneDatosAdicionalesPosUsoConValorPorDefecto
        End Get
        Set(value As Boolean)
            _bTieneDatosAdicionalesPosUsoConValorPorDefecto = value
            OnPropertyChanged("bTieneDatosAdicionalesPosUsoConValorPorDefecto")
        End Set
    End Property

    Property bTieneDatosAdicionalesPosUso As Boolean
        Get
            Return _bTieneDatosAdicionalesPosUso
        End Get
        Set(value As Boolean)
            _bTieneDatosAdicionalesPosUso = value
            OnPropertyChanged("bTieneDatosAdicionalesPosUso")
        End Set
    End Property

    Property sGradResultanteOD As String
        Get
            Return _sGradResultanteOD
        End Get
        Set(value As String)
            _sGradResultanteOD = value
            OnPropertyChanged("sGradResultanteOD")
        End Set
    End Property

    Property sGradResultanteOI As String
        Get
            Return _sGradResultanteOI
        End Get
        Set(value As String)
            _sGradResultanteOI = value
            OnPropertyChanged("sGradResultanteOI")
        End Set
    End Property

    Property showDescentramientoNasal As Boolean
        Get
            Return _showDescentramientoNasal
        End Get
        Set(value As Boolean)
            _showDescentramientoNasal = value
            OnPropertyChanged("showDescentramientoNasal")
        End Set
    End Property

    Property showBaseEspecial As Boolean
        Get
            Return _showBaseEspecial
        End Get
        Set(value As Boolean)
            _showBaseEspecial = value
            OnPropertyChanged("showBaseEspecial")
        End Set
    End Property

    Property showPrisma1 As Boolean
        Get
            Return _showPrisma1
        End Get
        Set(value As Boolean)
            _showPrisma1 = value
            OnPropertyChanged("showPrisma1")
        End Set
    End Property

    Property showPrisma2 As Boolean
        Get
            Return _showPrisma2
        End Get
        Set(value As Boolean)
            _showPrisma2 = value
            OnPropertyChanged("showPrisma2")
        End Set
    End Property

    Property showSTOD As Boolean
        Get
            Return _showSTOD
        End Get
        Set(value As Boolean)
            _showSTOD = value
            OnPropertyChanged("showSTOD")
        End Set
    End Property

    Property showSTOI As Boolean
        Get
            Return _showSTOI
        End Get
        Set(value As Boolean)
            _showSTOI = value
            OnPropertyChanged("showSTOI")
        End Set
    End Property

    Property showMacroTallaOD As Boolean
        Get
            Return _showMacroTallaOD
        End Get
        Set(value As Boolean)
            _showMacroTallaOD = value
            OnPropertyChanged("showMacroTallaOD")
        End Set
    End Property

    Property showMacroTallaOI As Boolean
        Get
            Return _showMacroTallaOI
        End Get
        Set(value As Boolean)
            _showMacroTallaOI = value
            OnPropertyChanged("showMacroTallaOI")
        End Set
    End Property

    Property showSuplementosFFS As Boolean
        Get
            Return _showSuplementosFFS
        End Get
        Set(value As Boolean)
            _showSuplementosFFS = value
            OnPropertyChanged("showSuplementosFFS")
        End Set
    End Property

    Property showSoloStock As Boolean
        Get
            Return _showSoloStock
        End Get
        Set(value As Boolean)
            _showSoloStock = value
            OnPropertyChanged("showSoloStock")
        End Set
    End Property

    Property showFavoritos As Boolean
        Get
            Return _showFavoritos
        End Get
        Set(value As Boolean)
            _showFavoritos = value
            OnPropertyChanged("showFavoritos")
        End Set
    End Property

    Property bSuplVieneDeComparar As Boolean
        Get
            Return _bSuplVieneDeComparar
        End Get
        Set(value As Boolean)
            _bSuplVieneDeComparar = value
            OnPropertyChanged("bSuplVieneDeComparar")
        End Set
    End Property

    Property bEstaComparando As Boolean
        Get
            Return _bEstaComparando
        End Get
        Set(value As Boolean)
            _bEstaComparando = value
            OnPropertyChanged("bEstaComparando")
        End Set
    End Property

    Property SOLO_FAVORITOS As Boolean
        Get
            Return _SOLO_FAVORITOS
        End Get
        Set(value As Boolean)
            _SOLO_FAVORITOS = value
            OnPropertyChanged("SOLO_FAVORITOS")
        End Set
    End Property

    Property bLenteSeleccionada As Boolean
        Get
            Return _bLenteSeleccionada
        End Get
        Set(value As Boolean)
            _bLenteSeleccionada = value
            OnPropertyChanged("bLenteSeleccionada")
        End Set
    End Property

    Property bEsFavorita As Boolean
        Get
            Return _bEsFavorita
        End Get
        Set(value As Boolean)
            _bEsFavorita = value
            OnPropertyChanged("bEsFavorita")
        End Set
    End Property

    ''' <summary>
    ''' Stored and notified on its own; nothing in this setter keeps it the negation of bEsFavorita,
    ''' so callers must set both.
    ''' </summary>
    Property bNoEsFavorita As Boolean
        Get
            Return _bNoEsFavorita
        End Get
        Set(value As Boolean)
            _bNoEsFavorita = value
            OnPropertyChanged("bNoEsFavorita")
        End Set
    End Property
    Property bFavoritoEnabled As Boolean
        Get
            Return _bFavoritoEnabled
        End Get
        Set(value As Boolean)
            _bFavoritoEnabled = value
            OnPropertyChanged("bFavoritoEnabled")
        End Set
    End Property

    Property bTieneForma As Boolean
        Get
            Return _bTieneForma
        End Get
        Set(value As Boolean)
            _bTieneForma = value
            OnPropertyChanged("bTieneForma")
        End Set
    End Property

    Property bBaseAutomatica As Boolean
        Get
            Return _bBaseAutomatica
        End Get
        Set(value As Boolean)
            _bBaseAutomatica = value
            OnPropertyChanged("bBaseAutomatica")
        End Set
    End Property

    Property bMuestraDatosAdicionalesOpcionales As Boolean
        Get
            Return _bMuestraDatosAdicionalesOpcionales
        End Get
        Set(value As Boolean)
            _bMuestraDatosAdicionalesOpcionales = value
            OnPropertyChanged("bMuestraDatosAdicionalesOpcionales")
        End Set
    End Property

    Property bMuestraCbxDatosOpcionales As Boolean
        Get
            Return _bMuestraCbxDatosOpcionales
        End Get
        Set(value As Boolean)
            _bMuestraCbxDatosOpcionales = value
            OnPropertyChanged("bMuestraCbxDatosOpcionales")
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other properties, the setter raises no change notification, so bound views do not
    ''' refresh when the start time is set.
    ''' </summary>
    Property dHoraInicioRegistro As Date
        Get
            Return _dHoraInicioRegistro
        End Get
        Set(value As Date)
            _dHoraInicioRegistro = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The signature matches a PropertyChanged handler on an eye-input structure, but both the
    ''' sender and the arguments are ignored. Every call recomputes the code from the current order
    ''' alone.
    ''' </summary>
    Private Sub colorSegundaGafaChange(sender As ClassLibraryAlroza.Estructuras.clsZES_OJO_INPUT, es As ComponentModel.PropertyChangedEventArgs)
        ' Requires pedido and its CABFRM to be set, since both are dereferenced without a check.
        With pedido.CABFRM
            ' The EAN code is looked up from the frame's brand, model, data origin and colour
            ' text, with an empty last argument. It overwrites whatever EAN11 held before, even
            ' when the colour has not changed.
            .EAN11 = DAO.MonturasDAO.filterEAN11SegundaGafa(.MARCA, .MODELO, .ORIGEN_DATOS, pedido.CABFRM.COLOR_TXT, "")
        End With
    End Sub

End Class
End Namespace
