' Decides whether the current order qualifies for a promotion prize, exposes the order screen's
' commands, and exposes the bindable flags the view reads. miraSiHayGeneradoresParaPremio matches
' the two eyes' EDI codes against the prize products and builds promotion/group keys from them. It
' then keeps the generators that share those keys; if any remain, it asks the user through a modal
' dialog. Choosing the "D" button saves the current order as the first pair and switches the
' screen into promotion-only filtering. Each command is a RelayCommand created on first access,
' paired with a can-execute predicate; some predicates write pedido.CABIN.BISEL as a side effect.
' Most properties store a value and raise OnPropertyChanged, while several setters also change
' related visibility or tooltip properties.
Imports System.Data.SqlClient
Imports System.Windows
Imports System.Windows.Threading
Imports App = System.Windows.Application

Imports Cylarel.Midetec.Aplicacion.SingletonIdioma
Imports Cylarel.Midetec.Aplicacion.Resources
Imports System.Windows.Forms
Imports Cylarel.Midetec.Aplicacion.Modulos


Namespace ViewModel


    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' Rebuilds datosPremiosFiltrados and datosGeneradoresFiltrados from the current order.
        ''' When neither eye has an EDI code, it only clears the lists and the chosen prize.
        ''' Otherwise it may show a dialog and, depending on the answer, reset the order's filters.
        ''' </summary>
        Private Sub miraSiHayGeneradoresParaPremio()
            ' The clearing branch needs both eyes empty; a code on just one eye is enough to run
            ' the matching below.
            If String.IsNullOrEmpty(Me.pedido.ojoInDerecho.JER_EDI_INET) And String.IsNullOrEmpty(Me.pedido.ojoInIzquierdo.JER_EDI_INET) Then
                Me.Model.datosGeneradoresFiltrados.Clear()
                Me.Model.datosPremiosFiltrados.Clear()
                Me.Model.PREMIO_ESCOGIDO = Nothing
            Else
                Dim textoGenerador As String = ""
                ' Both filtered lists are emptied before refilling, so repeated calls do not pile
                ' up entries from earlier orders.
                Me.Model.datosGeneradoresFiltrados.Clear()
                Me.Model.datosPremiosFiltrados.Clear()
                Dim jerga_edi_od As String = Me.pedido.ojoInDerecho.JER_EDI_INET
                Dim jerga_edi_oi As String = Me.pedido.ojoInIzquierdo.JER_EDI_INET
                ' A prize product is kept if its JERGA_EDI equals either eye's code. Because the
                ' test uses Or, a product matching both eyes is still added once.
                For Each lente In Me.Model.datosPremios
                    If lente.JERGA_EDI = jerga_edi_od Or lente.JERGA_EDI = jerga_edi_oi Then
                        Me.Model.datosPremiosFiltrados.Add(lente)
                        If lente.EFECTO = "1" Or lente.EFECTO = "3" Then


                        End If
                    End If
                Next

                'PASO 1 FILTRO DE TODAS LAS PROMOCIONES/GRUPOS POSIBLES
                'REAL LIST
                Dim regularList As New List(Of String)
                ' Each prize is reduced to a key "#PROMO:#<promo>#GRUPO:#<grupo>"; for PROMO "P1"
                ' and GRUPO "G2" the key is "#PROMO:#P1#GRUPO:#G2". The Contains check keeps
                ' regularList free of duplicate keys.
                Dim headerHaora As String = ""
                For Each lente As Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD In Me.Model.datosPremiosFiltrados
                    headerHaora = "#PROMO:#" & lente.PROMO & "#GRUPO:#" & lente.GRUPO
                    If regularList.Contains(headerHaora) Then
                    Else
                        regularList.Add(headerHaora)
                    End If

                Next

                'PASO 2 CON LA INFO DE LO GENERADORES CREO UN NUEVO SET DE GENERADORES QUE COINCIDAN CON LA PROMOS
                For Each lente As Midetec.ClassLibraryAlroza.Estructuras.clsZES_PROM_PROD In Me.Model.datosGeneradores
                    ' Generators are built into the same key format, so only an exact match on
                    ' both promo and group keeps a generator.
                    headerHaora = "#PROMO:#" & lente.PROMO & "#GRUPO:#" & lente.GRUPO
                    If regularList.Contains(headerHaora) = False Then
                        Continue For
                    Else
                        'si ambas listan contienen esta combinacion de promocion y grupo, guardas el elemento en progreso
                        Me.Model.datosGeneradoresFiltrados.Add(lente)
                    End If
                Next
                ' The first-pair snapshot fields are blanked on every run; only the "D" answer
                ' below fills them again.
                Me.Model.PrimerPedidoParaPremio_jerga_OD = ""
                Me.Model.PrimerPedidoParaPremio_jerga_OI = ""

                Me.Model.PrimerPedidoParaPremio_Fotocromico = ""
                Me.Model.PrimerPedidoParaPremio_Coloracion = ""
                Me.Model.PrimerPedidoParaPremio_Color = ""
                Me.Model.PrimerPedidoParaPremio_Tono = ""

                ' The dialog and the rest of the logic run only when at least one generator shares
                ' a promo/group key with the prizes.
                If Me.Model.datosGeneradoresFiltrados.Count > 0 Then

                    Dim left As Integer = 0
                    Dim right As Integer = 0

                    Dim promoList As List(Of String) = New List(Of String)
                    Dim newPromo As String = ""
                    For Each s As String In regularList
                        ' The promo code is cut from each key by marker positions. For
                        ' "#PROMO:#P1#GRUPO:#G2", right = 0 and left = 10, so the start is 0 + 8 =
                        ' 8 and the length is 10 - 0 - 8 = 2, giving "P1".
                        left = s.IndexOf("#GRUPO:#")
                        right = s.IndexOf("#PROMO:#")

                        'LOGICA REAL
                        newPromo = s.Substring(right + "#PROMO:#".Length, left - right - "#PROMO:#".Length)

                        ' Several groups can share one promotion, so promoList holds each promo
                        ' code once.
                        If promoList.Contains(newPromo) Then
                        Else
                            promoList.Add(newPromo)
                        End If
                    Next

                    Dim PromoStr As String = ""
                    ' The dialog text is built from the description of every ListaPromos entry
                    ' whose PROMO matches. Entries are joined by ", " plus a line break. A promo
                    ' code with no entry in ListaPromos adds nothing, and a code listed twice adds
                    ' its description twice.
                    For Each promo As String In promoList
                        For Each unaPromocion As Midetec.ClassLibraryAlroza.Estructuras.clsZUNL_PROM_PROMO In Me.Model.ListaPromos
                            If promo = unaPromocion.PROMO Then
                                If PromoStr <> "" Then
                                    PromoStr = PromoStr & ", " & vbCrLf
                                End If
                                PromoStr = PromoStr & unaPromocion.DESCRIP_PROM
                            Else
                                ' This skips only to the next ListaPromos entry; the outer loop
                                ' over promoList carries on.
                                Continue For
                            End If
                        Next

                    Next

                    ' Two choices are offered: the central button continues without a promotion,
                    ' and the right button takes the first pair. The left button is hidden.
                    Dim TextMsgBoxGeneral As New Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral2
                    With TextMsgBoxGeneral
                        .btnIzqdo.Visibility = Visibility.Collapsed

                        .btnCentral.Content = Strings.continuar_sin_promocion
                        .btnDcho.Content = Strings.primera_pareja

                        ' Singular or plural wording depends on the number of distinct promo
                        ' codes, not on how many descriptions were found. The "{0}" placeholder
                        ' receives the description list between line breaks.
                        If promoList.Count > 1 Then
                            .txtTextoMsgBox.Text = Strings.hay_generadores_para_el_pedido1_plural.Replace("{0}", vbCrLf & PromoStr & vbCr)

                        Else
                            .txtTextoMsgBox.Text = Strings.hay_generadores_para_el_pedido1.Replace("{0}", vbCrLf & PromoStr & vbCr)

                        End If

                    End With
                    ' Owner is reassigned for each visible window, so the last visible window in
                    ' App.Current.Windows becomes the owner. IsVisible is read late-bound on
                    ' Object.
                    For Each window As Object In App.Current.Windows
                        If window.isvisible Then
                            TextMsgBoxGeneral.Owner = window
                        End If
                    Next

                    ' ShowDialog blocks until the user closes the dialog, so sBotonSeleccionado is
                    ' read only after a choice or a close.
                    TextMsgBoxGeneral.ShowDialog()
                    ' The snapshot is blanked again, so the central button or simply closing the
                    ' dialog leaves no first pair recorded.
                    Me.Model.PrimerPedidoParaPremio_jerga_OD = ""
                    Me.Model.PrimerPedidoParaPremio_jerga_OI = ""

                    Me.Model.PrimerPedidoParaPremio_Fotocromico = ""
                    Me.Model.PrimerPedidoParaPremio_Coloracion = ""
                    Me.Model.PrimerPedidoParaPremio_Color = ""
                    Me.Model.PrimerPedidoParaPremio_Tono = ""

                    If TextMsgBoxGeneral.sBotonSeleccionado = "D" Then
                        ' The snapshot must be taken before limpiaFiltrosPedido runs further down,
                        ' because that call blanks FOTOCROMICO, COLORACION, COLOR and TONO on the
                        ' same order. Swapping the order would store empty strings.
                        Me.Model.PrimerPedidoParaPremio_jerga_OD = Me.pedido.ojoInDerecho.JER_EDI_INET
                        Me.Model.PrimerPedidoParaPremio_jerga_OI = Me.pedido.ojoInIzquierdo.JER_EDI_INET

                        Me.Model.PrimerPedidoParaPremio_Fotocromico = Me.pedido.FOTOCROMICO
                        Me.Model.PrimerPedidoParaPremio_Coloracion = Me.pedido.COLORACION
                        Me.Model.PrimerPedidoParaPremio_Color = Me.pedido.COLOR
                        Me.Model.PrimerPedidoParaPremio_Tono = Me.pedido.TONO

                        Utilidades.CreaColorNormal()
                        ' This switches to promotion-only mode across all promotions, clears the
                        ' order's filters, and refilters the lens lists for both eyes under the
                        ' new settings.
                        Me.Model.SOLO_PROMO_ESCOGIDA = "TODOS"
                        Me.Model.SOLO_PROMOCIONES_ACTIVAS = True
                        limpiaFiltrosPedido(Me.pedido)
                        filterLentes("D")
                        filterLentes("I")


                        Utilidades.CreaColorPremiosActivat()
                        ' Any exception from applying the style or from casting a visible window
                        ' to MainView is swallowed. In that case the promo-only checkbox may be
                        ' left unchecked while the model is already in promotion-only mode.
                        Try
                            Utilidades.AdjudicaEstilGuiaPromos()
                            For Each window As Object In App.Current.Windows
                                If window.isvisible Then
                                    Dim Vista As MainView = CType(window, MainView)
                                    Vista.viewPedido.frmDatosBasicos.chkSoloPromos.IsChecked = True
                                End If
                            Next
                        Catch ex As Exception

                        End Try


                    End If

                End If
            End If
        End Sub
        ''' <summary>
        ''' Blanks the colour filters on the given order and the right eye's index, material and
        ''' treatment fields. The left eye's fields are blanked only when IgualOjos is False;
        ''' otherwise they keep their values.
        ''' </summary>
        Public Sub limpiaFiltrosPedido(ByVal unPedido As ClassLibraryAlroza.EntidadesAlroza.clsPedido)
            unPedido.FOTOCROMICO = ""
            unPedido.COLORACION = ""
            unPedido.COLOR = ""
            unPedido.TONO = ""


            'BORRO EL PRIMER FILTRO JERGA EN NORMAL..
            unPedido.ojoInDerecho.IND_REF = ""
            unPedido.ojoInDerecho.FOCO_MATERIAL = ""
            unPedido.ojoInDerecho.TRATAM1 = ""
            unPedido.ojoInDerecho.TRATAM2 = ""
            If Me.IgualOjos = False Then
                unPedido.ojoInIzquierdo.IND_REF = ""
                unPedido.ojoInIzquierdo.FOCO_MATERIAL = ""
                unPedido.ojoInIzquierdo.TRATAM1 = ""
                unPedido.ojoInIzquierdo.TRATAM2 = ""
            End If

        End Sub

#Region "Properties"
        ''' <summary>
        ''' Se utiliza cuando se llega a la pantalla en modo realizar pedido para guardar el valor de primera entrada y 
        ''' al momento de mandar el pedido guardar el dato en elastic y luego poner a nulo menos cuando es duplicar
        ''' </summary>
        Public Property dHoraRegistroEntradaPantallaRealizarPedido As DateTime
        Private _biselarCommand As Commands.RelayCommand
        Private _modEspesoresCommand As Commands.RelayCommand
        Private _selectFormaBasicaCommand As Commands.RelayCommand
        Private _espesoresCommand As Commands.RelayCommand
        Private _duplicarCommand As Commands.RelayCommand
        ''' <summary>
        ''' Set to True by duplicarPedido alongside bPedidoEsCopiado and Model.VieneDeDuplicar.
        ''' </summary>
        Public vieneDeDuplicar As Boolean
        ''' <summary>
        ''' After a duplicate, this holds whatever pedido.listFORMAS referred to at that moment.
        ''' </summary>
        Private listaFormas As List(Of Midetec.ClassLibraryAlroza.Estructuras.clsZFORMAS)
        Private _volverCommand As Commands.RelayCommand
        Private _printCommand As Commands.RelayCommand
        Private _toolTipSuplementos As String
        Private _enableDHNOD As Boolean
        Private _enableDHNOI As Boolean
        Private _enableBNEOD As Boolean
        Private _enableBNEOI As Boolean
        Private _enablePR1OD As Boolean
        Private _enablePR1OI As Boolean
        Private _enablePR2OD As Boolean
        Private _enablePR2OI As Boolean
        Private _enableSuplementos As Boolean
        Private _enableRedimSup As Boolean
        Private _enableRedimInf As Boolean
        Private _enableRedimTemp As Boolean
        Private _enableRedimComp As Boolean
        Private _tooltipStockOD As String
        Private _tooltipStockOI As String
        Private _lblDNP As String
        Private _hasAditionalData As Boolean
        Private _showDatosAdicionales As Boolean
        Private _showSuplementos As Boolean
        Private _showDatosTecnicos As Boolean
        Private _isExpandedSuplementos As Boolean

#End Region

#Region "Commands"
        Public ReadOnly Property BiselarCommand As System.Windows.Input.ICommand
            Get

                ' Lazy creation returns the same command instance on every read, so the bound
                ' control always queries one CanExecute predicate.
                If _biselarCommand Is Nothing Then
                    _biselarCommand = New Commands.RelayCommand(AddressOf biselar, AddressOf canBiselar)
                End If
                Return _biselarCommand
            End Get
        End Property

        ''' <summary>
        ''' This predicate writes pedido.CABIN.BISEL in some branches, so every CanExecute re-query
        ''' can change the order. With ORIGEN_DATOS "S", bevelling is enabled only when MONTAJE is
        ''' "X". With "F", a non-empty MONTAJE enables it and forces BISEL to "X". In both "S" and
        ''' "F" the recipe check is never reached. For "M" with frame type "A" or "M", an empty
        ''' MONTAJE disables it; any other case falls through to the recipe check.
        ''' </summary>
        Private Function canBiselar() As Boolean
            If String.IsNullOrEmpty(Me.pedido.ojoInDerecho.JER_EDI_INET) And String.IsNullOrEmpty(Me.pedido.ojoInIzquierdo.JER_EDI_INET) Then
                Return False
            End If

            If pedido.CABFRM.ORIGEN_DATOS = "S" Then
                If pedido.CABIN.MONTAJE <> "X" Then
                    pedido.CABIN.BISEL = ""
                    Return False
                Else
                    Return True
                End If
            ElseIf pedido.CABFRM.ORIGEN_DATOS = "F" Then
                If pedido.CABIN.MONTAJE = "" Then
                    pedido.CABIN.BISEL = ""
                    Return False
                Else
                    pedido.CABIN.BISEL = "X"
                    Return True
                End If

            ElseIf pedido.CABFRM.ORIGEN_DATOS = "M" And (pedido.CABFRM.TIPO_MONTURA = "A" Or pedido.CABFRM.TIPO_MONTURA = "M") Then
                If pedido.CABIN.MONTAJE = "" Then
                    pedido.CABIN.BISEL = ""
                    Return False
                End If

            End If

            ' One eye with a valid recipe is enough to enable bevelling.
            If recetaValida("OD") = True Or recetaValida("OI") = True Then
                Return True
            End If
            Return False
        End Function
        Public ReadOnly Property ModEspesoresCommand As System.Windows.Input.ICommand
            Get

                If _modEspesoresCommand Is Nothing Then
                    _modEspesoresCommand = New Commands.RelayCommand(AddressOf showFormasEspesores, AddressOf canModEspesores)
                End If
                Return _modEspesoresCommand
            End Get
        End Property

        ''' <summary>
        ''' Thickness editing is disabled when there is no EDI code on either eye or when either eye
        ''' is marked stock-only ("X"). Otherwise it needs at least one valid recipe.
        ''' </summary>
        Private Function canModEspesores() As Boolean
            If String.IsNullOrEmpty(Me.pedido.ojoInDerecho.JER_EDI_INET) And String.IsNullOrEmpty(Me.pedido.ojoInIzquierdo.JER_EDI_INET) Then
                Return False
            End If
            If pedido.ojoInDerecho.SOLO_STOCK = "X" Or pedido.ojoInIzquierdo.SOLO_STOCK = "X" Then
                Return False

            Else
                If recetaValida("OD") = True Or recetaValida("OI") = True Then
                    Return True
                End If
                Return False

            End If

        End Function
        Private Sub showFormasEspesores(ByVal checked As Boolean)
            ' Only a True argument changes the workflow; False leaves the current screen in place.
            If checked Then
                Me.MainWorkFlow = ClassLibraryAlroza.WorkItemName.frmEspesor1
            End If
        End Sub
        Public ReadOnly Property SelectFormaBasicaCommand As System.Windows.Input.ICommand
            Get

                If _selectFormaBasicaCommand Is Nothing Then
                    _selectFormaBasicaCommand = New Commands.RelayCommand(AddressOf selectFormaBasica, AddressOf canSelectFormaBasica)
                End If
                Return _selectFormaBasicaCommand
            End Get
        End Property

        Private Sub selectFormaBasica(ByVal opcion As Integer)
            Me.pedido.CABFRM.FORMA_BASICA = opcion
        End Sub
        Public ReadOnly Property EspesoresCommand As System.Windows.Input.ICommand
            Get

                If _espesoresCommand Is Nothing Then
                    _espesoresCommand = New Commands.RelayCommand(AddressOf selectEspesores, AddressOf canSelectEspesor)
                End If
                Return _espesoresCommand
            End Get
        End Property

        ''' <summary>
        ''' A null or empty selection is stored as "". Choosing "F", "B" or "C" sets MOD_ESPESORES
        ''' to "X", but choosing "" does not clear it, so the flag stays set after a later
        ''' deselection.
        ''' </summary>
        Private Sub selectEspesores(ByVal seleccion As String)
            If String.IsNullOrEmpty(seleccion) = True Then
                Me.pedido.PRECALIBRADO = ""
            Else
                Me.pedido.PRECALIBRADO = seleccion
            End If
            'si se ha seleccionado pre , esp , redimensionadas
            If Me.pedido.PRECALIBRADO = "F" Or Me.pedido.PRECALIBRADO = "B" Or Me.pedido.PRECALIBRADO = "C" Then
                Me.pedido.CABIN.MOD_ESPESORES = "X"
            End If

        End Sub

        ''' <summary>
        ''' "" is always selectable. "F" needs ORIGEN_DATOS to be one of S, M, C, B, F or G. "B"
        ''' also accepts an empty ORIGEN_DATOS. "C" needs PRECAL_COTAS = "S" in the config and an
        ''' empty ORIGEN_DATOS. Any other origin or selection reaches End Function and returns the
        ''' Boolean default, False.
        ''' </summary>
        Private Function canSelectEspesor(ByVal seleccion As String) As Boolean

            Select Case seleccion
                Case ""
                    Return True
                Case "F"
                    'esta habilitado cuando se seleccione campo superior al 1, siempre que no sea clip

                    If Me.pedido.CABFRM.ORIGEN_DATOS = "" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "S" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "M" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "C" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "B" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "F" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "G" Then
                        Return True

                    End If


                Case "B"
                    'esta habilitado cuando se seleccione campo superior al 1, siempre que no sea clip
                    If Me.pedido.CABFRM.ORIGEN_DATOS = "" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "S" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "M" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "C" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "B" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "F" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "G" Then
                        Return True

                    End If

                Case "C"
                    'solo lo hacemos cuando se pueda
                    If Me.Model.DatosConfig.DETALLES.PRECAL_COTAS <> "S" Then
                        Return False
                    End If

                    'esta habilitado cuando se seleccione campo superior al 1, siempre que no sea clip
                    If Me.pedido.CABFRM.ORIGEN_DATOS = "" Then
                        Return True
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "S" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "M" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "C" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "B" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "F" Then
                        Return False
                    ElseIf Me.pedido.CABFRM.ORIGEN_DATOS = "G" Then
                        Return False

                    End If

            End Select

        End Function

        Public ReadOnly Property duplicarCommand As System.Windows.Input.ICommand
            Get
                If _duplicarCommand Is Nothing Then
                    _duplicarCommand = New Commands.RelayCommand(AddressOf duplicarPedido, AddressOf canDuplicar)
                End If
                Return _duplicarCommand
            End Get
        End Property

        ''' <summary>
        ''' Duplication is offered only when the client's TIPO is "0".
        ''' </summary>
        Private Function canDuplicar() As Boolean
            If Me.Model.Cliente.TIPO = "0" Then
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Makes the order and its shapes editable again and marks the duplicate in the local
        ''' field, in bPedidoEsCopiado and in the model.
        ''' </summary>
        Private Sub duplicarPedido()


            Me.pedido.EDITABLE = True
            Me.pedido.FORMAS_EDITABLE = True
            vieneDeDuplicar = True
            bPedidoEsCopiado = True
            Me.Model.VieneDeDuplicar = True
            listaFormas = New List(Of ClassLibraryAlroza.Estructuras.clsZFORMAS)
            listaFormas = pedido.listFORMAS
            enableBloques()
            ' The entry time is reset before logging, so the usage token for this duplicate is
            ' derived from the new timestamp and not from the original entry.
            Me.dHoraRegistroEntradaPantallaRealizarPedido = Now
            Modulos.Utilidades.GuardaRegistroUsos(Me.Model.Cliente.CLIENTE, Modulos.Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "REALIZAR PEDIDO", Now, Now, "DUPLICAR", "ViewModelPedido.vb", "", "", "", "", "", "", "", "", "")

        End Sub
        Public ReadOnly Property volverCommand As System.Windows.Input.ICommand
            Get
                If _volverCommand Is Nothing Then
                    _volverCommand = New Commands.RelayCommand(AddressOf volverAlListado, AddressOf canVolver)
                End If
                Return _volverCommand
            End Get
        End Property
        Private Function canVolver() As Boolean
            Return True
        End Function
        ''' <summary>
        ''' The reload notification is sent before the workflow change, so the order screen is reset
        ''' before the list screen is shown.
        ''' </summary>
        Private Sub volverAlListado()
            Mediator.NotifyColleagues("RecargaPantallaPedido", 0)
            Mediator.NotifyColleagues("ChangeWorkFlow", ClassLibraryAlroza.WorkItemName.frmListaPedidos)

        End Sub
        Public ReadOnly Property printCommand As System.Windows.Input.ICommand
            Get
                If _printCommand Is Nothing Then
                    _printCommand = New Commands.RelayCommand(AddressOf printPedido, AddressOf canImprimir)
                End If
                Return _printCommand
            End Get
        End Property
        Private Sub printPedido()
            ' The use is logged before the clip check, so rejected print attempts are recorded
            ' too.
            Modulos.Utilidades.GuardaRegistroUsos(Me.Model.Cliente.CLIENTE, Modulos.Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "PEDIDO", Now, Now, "Imprimir Pedido", "ViewModelPedido.vb", "", "", "", "", "", "", "", "", "")
            ' Orders with ORIGEN_DATOS "1" are refused with a message and no report is built.
            If pedido.CABFRM.ORIGEN_DATOS = "1" Then
                MsgBox("No se pueden imprimir pedidos de clips")
                Return
            Else
                Dim listado As New ClassLibraryAlroza.EntidadesAlroza.clsPedidosListaReporte
                ' The report is given a list holding just this order and is shown modally.
                listado.pedidos.Add(pedido)

                Dim rptPedido As New Reporting.PedidoReport
                rptPedido.pedidos = listado
                rptPedido.ShowDialog()

            End If

        End Sub
#End Region
        Public Property toolTipSuplementos As String
            Get
                Return _toolTipSuplementos
            End Get
            Set(value As String)
                Me._toolTipSuplementos = value
                OnPropertyChanged("toolTipSuplementos")
            End Set
        End Property
        ''' <summary>
        ''' Each enable property stores its value and raises OnPropertyChanged with its own name;
        ''' the string must match the property name or bindings will not refresh.
        ''' </summary>
        Public Property enableDHNOD() As Boolean
            Get
                Return _enableDHNOD
            End Get
            Set(ByVal value As Boolean)
                Me._enableDHNOD = value
                OnPropertyChanged("enableDHNOD")
            End Set
        End Property
        Public Property enableDHNOI() As Boolean
            Get
                Return _enableDHNOI
            End Get
            Set(ByVal value As Boolean)
                Me._enableDHNOI = value
                OnPropertyChanged("enableDHNOI")
            End Set
        End Property

        Public Property enableBNEOD() As Boolean
            Get
                Return _enableBNEOD
            End Get
            Set(ByVal value As Boolean)
                Me._enableBNEOD = value
                OnPropertyChanged("enableBNEOD")
            End Set
        End Property

        Public Property enableBNEOI() As Boolean
            Get
                Return _enableBNEOI
            End Get
            Set(ByVal value As Boolean)
                Me._enableBNEOI = value
                OnPropertyChanged("enableBNEOI")
            End Set
        End Property


        Public Property enablePR1OD() As Boolean
            Get
                Return _enablePR1OD
            End Get
            Set(ByVal value As Boolean)
                Me._enablePR1OD = value
                OnPropertyChanged("enablePR1OD")
            End Set
        End Property

        Public Property enablePR1OI() As Boolean
            Get
                Return _enablePR1OI
            End Get
            Set(ByVal value As Boolean)
                Me._enablePR1OI = value
                OnPropertyChanged("enablePR1OI")
            End Set
        End Property


        Public Property enablePR2OD() As Boolean
            Get
                Return _enablePR2OD
            End Get
            Set(ByVal value As Boolean)
                Me._enablePR2OD = value
                OnPropertyChanged("enablePR2OD")
            End Set
        End Property

        Public Property enablePR2OI() As Boolean
            Get
                Return _enablePR2OI
            End Get
            Set(ByVal value As Boolean)
                Me._enablePR2OI = value
                OnPropertyChanged("enablePR2OI")
            End Set
        End Property

        Public Property enableSuplementos() As Boolean
            Get
                Return _enableSuplementos
            End Get
            Set(ByVal value As Boolean)

                ' The tooltip is updated before the field: disabling sets the stock-only warning,
                ' and enabling clears it.
                toolTipSuplementos = ""
                If value = False Then
                    toolTipSuplementos = Strings.aviso_desactivar_solo_stock
                End If
                Me._enableSuplementos = value
                OnPropertyChanged("enableSuplementos")
            End Set
        End Property
        Public Property enableRedimSup() As Boolean
            Get
                Return _enableRedimSup
            End Get
            Set(ByVal value As Boolean)
                Me._enableRedimSup = value
                OnPropertyChanged("enableRedimSup")
            End Set
        End Property
        Public Property enableRedimInf() As Boolean
            Get
                Return _enableRedimInf
            End Get
            Set(ByVal value As Boolean)
                Me._enableRedimInf = value
                OnPropertyChanged("enableRedimInf")
            End Set
        End Property
        Public Property enableRedimTemp() As Boolean
            Get
                Return _enableRedimTemp
            End Get
            Set(ByVal value As Boolean)
                Me._enableRedimTemp = value
                OnPropertyChanged("enableRedimTemp")
            End Set
        End Property
        Public Property enableRedimComp() As Boolean
            Get
                Return _enableRedimComp
            End Get
            Set(ByVal value As Boolean)
                Me._enableRedimComp = value
                OnPropertyChanged("enableRedimComp")
            End Set
        End Property

        ''' <summary>
        ''' This has no backing field and is computed from the two per-eye tooltips. It returns the
        ''' warning when at least one of them is non-empty.
        ''' </summary>
        Public ReadOnly Property tooltipStock As String
            Get
                If String.IsNullOrEmpty(tooltipStockOD) And String.IsNullOrEmpty(tooltipStockOI) Then
                    Return ""
                Else
                    Return Strings.aviso_desactivar_solo_stock
                End If

            End Get

        End Property


        Public Property tooltipStockOD() As String
            Get
                Return _tooltipStockOD
            End Get
            Set(ByVal value As String)
                Me._tooltipStockOD = value
                OnPropertyChanged("tooltipStockOD")
                ' The combined tooltipStock has no setter, so each per-eye setter must also
                ' announce that it changed.
                OnPropertyChanged("tooltipStock")
            End Set
        End Property

        Public Property tooltipStockOI() As String
            Get
                Return _tooltipStockOI
            End Get
            Set(ByVal value As String)
                Me._tooltipStockOI = value
                OnPropertyChanged("tooltipStockOI")
                OnPropertyChanged("tooltipStock")
            End Set
        End Property

        Public Property lblDNP() As String
            Get
                Return _lblDNP
            End Get
            Set(ByVal value As String)
                Me._lblDNP = value
                OnPropertyChanged("lblDNP")
            End Set
        End Property
        'expander los datos adicionales es realmente un datagrid en el que solo hay que mostrar un row (el de datos adicionales)

        Public Property hasAditionalData() As Boolean
            Get
                Return _hasAditionalData
            End Get
            Set(ByVal value As Boolean)
                ' Setting this also assigns showDatosAdicionales, which runs that setter's
                ' promo-panel logic.
                Me._hasAditionalData = value
                Me.showDatosAdicionales = Me._hasAditionalData
                OnPropertyChanged("hasAditionalData")
            End Set
        End Property
        Public Property showDatosAdicionales() As Boolean
            Get
                Return _showDatosAdicionales
            End Get
            Set(ByVal value As Boolean)
                ' When shown, the large promo is hidden, and the small one as well if suplementos
                ' are visible. When hidden with the suplementos expander collapsed, both promos
                ' reappear if suplementos are visible; otherwise only the large one reappears, and
                ' only when the basket and alerts are collapsed. For example, False with
                ' suplementos hidden and the basket expanded leaves the large promo untouched at
                ' this point, then forces both off below.
                Me._showDatosAdicionales = value
                If _showDatosAdicionales = True Then
                    If Me.showSuplementos = True Then
                        Me.showSmallPromo = False
                        Me.showLargePromo = False
                    Else
                        Me.showLargePromo = False
                    End If
                Else
                    If _isExpandedSuplementos = False Then
                        If Me.showSuplementos = True Then
                            Me.showSmallPromo = True
                            Me.showLargePromo = True
                        Else
                            If Me.Model.CestaIsExpanded = False And Me.Model.AlertIsExpanded = False Then
                                Me.showLargePromo = True
                            End If
                        End If
                    End If
                End If
                ' An expanded basket or alert panel overrides the choices above and hides both
                ' promo panels.
                If Me.Model.CestaIsExpanded = True Or Me.Model.AlertIsExpanded = True Then
                    Me.showLargePromo = False
                End If
                If Me.Model.CestaIsExpanded = True Or Me.Model.AlertIsExpanded = True Then
                    Me.showSmallPromo = False
                End If
                ' The maximal promo is hidden on every assignment, whether the value is True or
                ' False.
                Me.showPromoMAXIMA = False

                OnPropertyChanged("showDatosAdicionales")
            End Set
        End Property

        Public Property showSuplementos() As Boolean
            Get
                Return _showSuplementos
            End Get
            Set(ByVal value As Boolean)
                Me._showSuplementos = value
                ' Showing suplementos hides the maximal promo; hiding them does not bring it back.
                If value = True Then
                    Me.showPromoMAXIMA = False

                End If

                OnPropertyChanged("showSuplementos")
            End Set
        End Property
        Public Property showDatosTecnicos() As Boolean
            Get
                Return _showDatosTecnicos
            End Get
            Set(ByVal value As Boolean)
                Me._showDatosTecnicos = value
                ' Showing technical data hides the maximal promo; hiding it leaves that panel
                ' unchanged.
                If value = True Then
                    Me.showPromoMAXIMA = False
                End If

                OnPropertyChanged("showDatosTecnicos")
            End Set
        End Property
    End Class

End Namespace
