' View model for the step that submits an optical order, plus any clips attached to it, and then
' reports the outcome. enviarPedido validates the order and fills in secondary data and tracer
' shapes. It then sends the order through ServicioPedidos.EnviarPedido and judges success with
' pedidoCorrecto, which looks at the returned VBELN and LLAMADA fields for the active mode. Clips
' are sent by enviarClips as separate one-unit orders, and their messages are joined into
' referenciaPedido. The outcome is left in referenciaPedido, RESULTADO, paso and
' Model.bBorrarPedido, and cerrarVentana reads bBorrarPedido to decide whether to notify other
' colleagues through Mediator. When the order both comes from the basket and was sent from the
' basket, dialogs are skipped and errors are written into pedido.cRETURN instead.
Imports System.Windows.Input
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports System.ComponentModel
Imports System.Threading
Imports Cylarel.Midetec.Aplicacion.Commands
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Reporting
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports System.Windows
Imports System.Collections.Generic
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports LensWidget
Imports System.Windows.Media
Imports System.ComponentModel.Composition
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Resources


Namespace ViewModel
Public Class ViewModelEnviarPedido
    Inherits ViewModelBase

    Public view As Window
    ''' <summary>
    ''' Set to False just before the main order is sent, and set to True only when the service
    ''' returns enumOK and pedidoCorrecto accepts the result.
    ''' </summary>
    Public RESULTADO As Boolean
    ''' <summary>
    ''' Reset to False at the start of each enviarClips run, and set to True as soon as any single
    ''' clip order comes back enumOK, even if the others fail.
    ''' </summary>
    Public RESULTADO_CLIPS As Boolean

    ''' <summary>
    ''' Tracer readings kept by recuperarLecturas, and read again by rellenar_datos_Secundarios when
    ''' the frame data origin is "B".
    ''' </summary>
    Private _lecturasTrazador As List(Of clsLecturasTrazador) = New List(Of clsLecturasTrazador)
    Private _paso As Integer = 0
    Private _pedido As clsPedido
    Private _referenciaPedido As String
    Private _avisoReferenciaMontaje As String
    Private _BotonValidarEnabled As Boolean = True
    Private _CondicionesAceptadas As Boolean = False
    Public Property dHoraInicioRegistro As DateTime = Now
    Public Property dHoraRegistroEntradaPantallaRealizarPedido As DateTime = Now
    ''' <summary>
    ''' Mode text copied onto the order before sending. "COLOR" is rewritten to "A" inside
    ''' enviarPedido, and pedidoCorrecto reads this field when it is called without an argument.
    ''' </summary>
    Public MODO_FUNCIONAM As String

#Region "Properties"

    ''' <summary>
    ''' Unlike the other properties in this region, the setter raises no change notification.
    ''' </summary>
    Public Property LecturasTrazador As List(Of clsLecturasTrazador)
        Get
            Return _lecturasTrazador
        End Get

        Set(value As List(Of clsLecturasTrazador))
            _lecturasTrazador = value
        End Set
    End Property
    Public Property paso() As Integer
        Get
            Return _paso
        End Get
        Set(ByVal value As Integer)
            _paso = value
            OnPropertyChanged("paso")
        End Set
    End Property

    Public Property pedido() As clsPedido
        Get
            Return _pedido
        End Get
        Set(ByVal value As clsPedido)
            _pedido = value
            OnPropertyChanged("pedido")
        End Set
    End Property
    Public Property referenciaPedido() As String
        Get
            Return _referenciaPedido
        End Get
        Set(ByVal value As String)
            _referenciaPedido = value
            OnPropertyChanged("referenciaPedido")
        End Set
    End Property
    Public Property avisoReferenciaMontaje() As String
        Get
            Return _avisoReferenciaMontaje
        End Get
        Set(ByVal value As String)
            _avisoReferenciaMontaje = value
            OnPropertyChanged("avisoReferenciaMontaje")
        End Set
    End Property
    Public Property BotonValidarEnabled() As Boolean
        Get
            Return _BotonValidarEnabled
        End Get
        Set(ByVal value As Boolean)
            _BotonValidarEnabled = value
            OnPropertyChanged("BotonValidarEnabled")
        End Set
    End Property
    Public Property CondicionesAceptadas() As Boolean
        Get
            Return _CondicionesAceptadas
        End Get
        Set(ByVal value As Boolean)
            _CondicionesAceptadas = value
            OnPropertyChanged("CondicionesAceptadas")
        End Set
    End Property
#End Region

#Region "Commands"

    Private _enviarPedidoCommand As RelayCommand
    Public ReadOnly Property enviarPedidoCommand As ICommand
        Get
            If _enviarPedidoCommand Is Nothing Then
                _enviarPedidoCommand = New RelayCommand(AddressOf enviarPedido, AddressOf canSend)
            End If
            Return _enviarPedidoCommand
        End Get
    End Property
    ''' <summary>
    ''' The send command can always run; enviarPedido does its own checks and returns early instead.
    ''' </summary>
    Private Function canSend() As Boolean
        Return True
    End Function


    ''' <summary>
    ''' Sends every unit of every clip as its own order, copying the customer, receipt and header
    ''' fields from the main order into a fresh clsPedido each time. Each unit appends a numbered
    ''' line to clip.mensaje, and all the lines are finally joined into referenciaPedido. For
    ''' example, clips with cantidad 2 and 1 produce three service calls, labelled Clip#1, Clip#2
    ''' and Clip#3, because iContador keeps counting across clips. A clip whose cantidad is zero or
    ''' less sends nothing.
    ''' </summary>
    Private Sub enviarClips()

        Dim error1 As eErrores
        Dim cPedidoClip As clsPedido = New clsPedido()
        Dim iContador As Integer = 0
        ' The flag is cleared first so that it only reflects the clip sends made in this run.
        Me.RESULTADO_CLIPS = False

        For Each clip As clsClip In pedido.ListaClipsPedido
            ' Messages are rebuilt from scratch on each run so that text from an earlier attempt
            ' is not repeated.
            clip.mensaje = ""

            For i As Integer = 1 To clip.cantidad
                iContador += 1
                ' A new order object is created per unit, so service results from one unit never
                ' carry over to the next.
                cPedidoClip = New clsPedido()


                cPedidoClip.CLIENTE = pedido.CLIENTE
                cPedidoClip.NUM_REC = pedido.NUM_REC

                ' Clears the frame list so that only the single CABFRM header filled in below
                ' describes the clip.
                cPedidoClip.listCABFRM.Clear()
                With cPedidoClip.CABFRM
                    .ORIGEN_DATOS = "G"
                    .CALIBRE = clip.calibre
                    .COLOR_TXT = clip.color
                    .EAN11 = clip.codigoEAN
                    .MARCA = clip.marca
                    .MODELO = clip.modelo
                End With

                With cPedidoClip.CABIN
                    .AUGRU = pedido.CABIN.AUGRU ' MOTIVO PEDIDO
                    .KUNNR = pedido.CABIN.KUNNR ' Optico comprador
                    .KUNWE = pedido.CABIN.KUNWE ' Optico Destinatario
                    .OBSERV = pedido.CABIN.OBSERV
                    .REF_CLIENT = pedido.CABIN.REF_CLIENT ' REFERENCIA
                    .SERVIR_GAFA = "X"
                    .EAN11 = clip.codigoEAN ' Codigo representativo de la marca y modelo.
                End With

                Dim mensaje_pedido As eErrores = eErrores.enumERROR
                Dim referencia_pedido As String = ""
                cPedidoClip.MODO_FUNCIONAM = "L" ' Se construye la llamada a la API como si fuera GESTION de LENTES, para obtener las formas en las que tenemos que empotrar la lente.

                error1 = ServicioPedidos.EnviarPedido(cPedidoClip)

                If error1 = eErrores.enumOK Then
                    Me.RESULTADO_CLIPS = True
                    ' The check uses the "L" mode set on cPedidoClip.
                    If pedidoCorrecto(cPedidoClip) Then
                        If String.IsNullOrEmpty(cPedidoClip.VBELN) Then
                            ' The order was accepted but has no order number, so the user is asked
                            ' to check it.
                            Me.referenciaPedido = strings.info_envio_pedido_revisar
                        Else
                            Me.referenciaPedido = strings.info_pedido_procesado.Replace("{0}", cPedidoClip.VBELN)
                        End If
                    End If



                    If cPedidoClip.listTRETURN.Count > 0 Then
                        Dim mmm As clsBAPIRET1 = cPedidoClip.listTRETURN.Item(0)

                        ' When the service returned messages, only the first entry is reported.
                        ' The line looks like "Clip#2: marca. modelo. color. MESSAGE. V1. V2. V3.
                        ' V4" and ends with a line break.
                        clip.mensaje = "" & clip.mensaje & "Clip#" & iContador.ToString() & ": " & clip.marca & ". " & clip.modelo & ". " & clip.color & ". " & mmm.MESSAGE & ". " & mmm.MESSAGE_V1 & ". " & mmm.MESSAGE_V2 & ". " & mmm.MESSAGE_V3 & ". " & mmm.MESSAGE_V4 & vbCrLf
                        mmm = Nothing

                    Else
                        clip.mensaje = IIf(String.IsNullOrEmpty(clip.mensaje), "", clip.mensaje)
                        ' With no returned messages, the line uses the reference text held in
                        ' referenciaPedido, normally the one set just above for this clip.
                        clip.mensaje = "" & IIf(String.IsNullOrEmpty(clip.mensaje), "", clip.mensaje) & "Clip#" & iContador.ToString() & ": " & Me.referenciaPedido & vbCrLf
                    End If

                Else
                    ' The service call itself failed, so this unit gets the generic save-error
                    ' text.
                    clip.mensaje = "" & clip.mensaje & "Clip#" & iContador.ToString() & ": " & strings.error_grabacion_pedido & vbCrLf
                End If
            Next

        Next


        ' Each clip's lines are joined in list order, which overwrites any reference text set
        ' earlier in this method.
        Dim referenciasClips As String = ""


        For Each clip As clsClip In pedido.ListaClipsPedido
            referenciasClips += clip.mensaje
        Next

        Me.referenciaPedido = referenciasClips
        ' The main order's output list is replaced by a single entry copied from the CABOUT of the
        ' last clip order created. If there were no units, that is the CABOUT of the empty order
        ' made at the start. enviarPedido saves and restores its own list around this call for
        ' that reason.
        pedido.listCABOUT = New List(Of clsZES_CAB_OUTPUT)
        pedido.listCABOUT.Add(New clsZES_CAB_OUTPUT())
        pedido.listCABOUT.Item(0).CENTRO_PED = cPedidoClip.CABOUT.CENTRO_PED
        pedido.listCABOUT.Item(0).ESTADO = cPedidoClip.CABOUT.ESTADO
        pedido.listCABOUT.Item(0).FECHA_SAL = cPedidoClip.CABOUT.FECHA_SAL
        pedido.listCABOUT.Item(0).FP_LLEGADA_CTE = cPedidoClip.CABOUT.FP_LLEGADA_CTE
        pedido.listCABOUT.Item(0).HORA_SAL = cPedidoClip.CABOUT.HORA_SAL
        pedido.listCABOUT.Item(0).HP_LLEGADA_CTE = cPedidoClip.CABOUT.HP_LLEGADA_CTE
        pedido.listCABOUT.Item(0).MON_REC = cPedidoClip.CABOUT.MON_REC
        pedido.listCABOUT.Item(0).SPART = cPedidoClip.CABOUT.SPART
        pedido.listCABOUT.Item(0).ZFECHA_GRA = cPedidoClip.CABOUT.ZFECHA_GRA
        pedido.listCABOUT.Item(0).ZHORA_GRA = cPedidoClip.CABOUT.ZHORA_GRA

    End Sub


    ''' <summary>
    ''' Main send sequence. It logs the attempt, then checks the observations text and the
    ''' recipient, fills secondary and organisation data, and either sends only clips or sends the
    ''' main order followed by its clips. Every exit path leaves a message in referenciaPedido
    ''' except the two early validation exits.
    ''' </summary>
    Public Sub enviarPedido()

        LogAlroza.EscribirEventLog("Ha enviado el pedido (MODO_FUNCIONAM=" & Me.MODO_FUNCIONAM & ") con referencia '" & Me.pedido.CABIN.REF_CLIENT & "' a las " & Now.ToString, "ViewModelEnviarPedido.vb->enviarPedido")

        LogAlroza.EscribirEventLog("Contador número pulsaciones: " & Me.Model.iContadorEnvios.ToString(), "")


        Dim error1 As eErrores

        ' If Utilidades.bMiraSiHayCirilicos flags the observations text, a warning is shown and
        ' nothing is sent.
        If (Utilidades.bMiraSiHayCirilicos(Me.pedido.CABIN.OBSERV)) Then
            MsgBox(strings.aviso_caracter_no_valido)
            Exit Sub
        End If

        ' A recipient customer (KUNWE) is required. In basket mode the error goes into cRETURN
        ' with type "E" so the caller can read it; otherwise the user sees a message box.
        If String.IsNullOrEmpty(Me.pedido.CABIN.KUNWE) Then
            LogAlroza.EscribirEventLog(strings.obligatorio_seleccionar_destiantario, "ViewModelEnviarPedido->enviarPedidoCommand")
            If Me.pedido.bVieneDeCesta = True And Me.pedido.enviadoDesdeCesta = True Then
                pedido.cRETURN.MESSAGE = strings.obligatorio_seleccionar_destiantario
                pedido.cRETURN.TYPE = "E"
            Else
                MessageBox.Show(strings.obligatorio_seleccionar_destiantario, strings.informacion, MessageBoxButton.OK, MessageBoxImage.Information)
            End If
            Exit Sub
        End If

        ' Both fill steps run before any send, including the clip-only path, so CLAVEMONTURA and
        ' the forms are already set on the order that is submitted.
        rellenar_datos_Secundarios()
        Utilidades.rellenaDatosOrganizacion(pedido)

        ' With no lenses and at least one clip, only the clip orders are sent. The order is then
        ' marked for deletion and the step moves on without calling pedidoCorrecto.
        If Me.pedido.NoHayLentes = True And Me.pedido.ListaClipsPedido.Count > 0 Then
            enviarClips()
            Me.Model.bBorrarPedido = True
            paso = 1
            Exit Sub
        End If
        Dim bHaySolicitudCambioColores As Boolean = False


        ' A colour-replacement request is sent in mode "A" with a marker at the front of the
        ' observations. The flag swaps the success text for aviso_color_reposicion. Because
        ' MODO_FUNCIONAM itself is changed, the later pedidoCorrecto() call checks under the "A"
        ' rule.
        If Me.MODO_FUNCIONAM.Trim() = "COLOR" Then
            Me.pedido.CABIN.OBSERV = "==REPOSICION COLOR==" & Me.pedido.CABIN.OBSERV
            MODO_FUNCIONAM = "A"
            bHaySolicitudCambioColores = True
        End If
        Me.pedido.MODO_FUNCIONAM = MODO_FUNCIONAM
        RESULTADO = False
        Dim mensaje_pedido As eErrores = eErrores.enumERROR
        error1 = ServicioPedidos.EnviarPedido(Me.pedido)
        If error1 = eErrores.enumOK Then
            If pedidoCorrecto() Then
                If (bHaySolicitudCambioColores = False) Then
                    If String.IsNullOrEmpty(Me.pedido.VBELN) Then
                        Me.referenciaPedido = strings.info_envio_pedido_revisar
                    Else
                        Me.referenciaPedido = strings.info_pedido_procesado.Replace("{0}", Me.pedido.VBELN)
                    End If
                Else
                    Me.referenciaPedido = strings.aviso_color_reposicion
                End If
                RESULTADO = True


                ' A mounting warning that names the order number is shown only for mounted orders
                ' whose frame data did not come from the tracer (origin "B").
                If pedido.CABIN.MONTAJE = "X" AndAlso pedido.CABFRM.ORIGEN_DATOS <> "B" Then
                    Me.avisoReferenciaMontaje = strings.aviso_poner_pedido_en_montura.Replace("{0}", pedido.VBELN)
                End If

                ' Lenses and clips are sent together: the main reference text is kept and followed
                ' by a line break, and the clip lines are appended after it. The main order's
                ' listCABOUT is saved here and restored afterwards, because enviarClips replaces
                ' it.
                If Me.pedido.NoHayLentes = False And Me.pedido.ListaClipsPedido.Count > 0 Then
                    Dim listCABOUT As New List(Of clsZES_CAB_OUTPUT)

                    listCABOUT = Me.pedido.listCABOUT
                    Dim referenciasPedidosClips As String = Me.referenciaPedido & vbCrLf
                    enviarClips()

                    For Each clip As clsClip In pedido.ListaClipsPedido
                        referenciasPedidosClips += clip.mensaje
                    Next

                    Me.referenciaPedido = referenciasPedidosClips
                    Me.pedido.listCABOUT = listCABOUT

                End If

                ' The condition is true unless both basket flags are set, which covers a normal
                ' interactive send.
                If Me.pedido.bVieneDeCesta = False Or Me.pedido.enviadoDesdeCesta = False Then
                    Me.Model.bBorrarPedido = True
                    paso = 1
                    pedido.AprovecharPremioConseguido = False
                    ' A prize offer is made only when promotions guidance is enabled, the order
                    ' was sent in lens mode "L" and the service reported at least one prize
                    ' earned.
                    If Me.Model.VerGuiaPromociones = True AndAlso pedido.MODO_FUNCIONAM = "L" AndAlso pedido.listPREMIOS_CONSEGUIDOS IsNot Nothing AndAlso pedido.listPREMIOS_CONSEGUIDOS.Count > 0 Then
                        ' Preguntamos si quiere aprovechar el premio ganado
                        With New PopUpMsgBoxGeneral2
                            With .btnIzqdo
                                .Visibility = Visibility.Collapsed
                            End With
                            .btnCentral.Content = strings.no
                            .btnDcho.Content = strings.si
                            .txtTextoMsgBox.Text = strings.aviso_ha_generado_premio
                            'Siempre que se me ocurera intentar usar su propiedad WindowStartupLocation a "Centerscreen" Me da error de que no puede encontrar la ventana padre.
                            'Por tanto creo el código de buscar la ventana activa para asignar como Owner:= ventana activa

                            For Each v As Object In Application.Current.Windows
                                ' Late-bound lookup: any visible open window named
                                ' "viewSendPedido" becomes the owner; if several match, the last
                                ' one wins.
                                If v.name = "viewSendPedido" AndAlso v.isvisible = True Then
                                    .Owner = v
                                End If
                            Next

                            .ShowDialog()
                            ' "D" is the right-hand button, which carries the "yes" text; the
                            ' left-hand button is hidden, so the centre button means "no".
                            pedido.AprovecharPremioConseguido = (.sBotonSeleccionado = "D") ' Le dan al boton de si quiero
                            ' Declining the offer clears the six first-order-for-prize values kept
                            ' in the model.
                            If pedido.AprovecharPremioConseguido = False Then
                                Me.Model.PrimerPedidoParaPremio_jerga_OD = ""
                                Me.Model.PrimerPedidoParaPremio_jerga_OI = ""
                                Me.Model.PrimerPedidoParaPremio_Fotocromico = ""
                                Me.Model.PrimerPedidoParaPremio_Coloracion = ""
                                Me.Model.PrimerPedidoParaPremio_Color = ""
                                Me.Model.PrimerPedidoParaPremio_Tono = ""
                            Else
                                Try
                                    For Each v As Object In Application.Current.Windows
                                        If v.name = "viewSendPedido" AndAlso v.isvisible = True Then
                                            ' Accepting closes the send window through
                                            ' cerrarVentana, which also fires the Mediator
                                            ' notifications when their conditions hold; any
                                            ' exception here is ignored.
                                            cerrarVentana(v)
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try

                            End If
                        End With
                    End If
                End If

            Else
                ' The service call succeeded but pedidoCorrecto rejected the result. A default
                ' error of type "E" is used only when the service left no message of its own.
                If (String.IsNullOrEmpty(pedido.cRETURN.MESSAGE)) Then
                    pedido.cRETURN.MESSAGE = strings.receta_no_grabada & vbCr & strings.pulse_boton_enviar_y_revision
                    pedido.cRETURN.TYPE = "E"
                End If
                ' Outside basket mode, the order is kept rather than deleted and the error is
                ' shown. In basket mode it is only logged and placed in referenciaPedido.
                If (Me.pedido.bVieneDeCesta = False Or Me.pedido.enviadoDesdeCesta = False) Then
                    Me.Model.bBorrarPedido = False
                    MessageBox.Show(pedido.cRETURN.MESSAGE)
                    paso = 1
                End If
                LogAlroza.EscribirEventLog(pedido.cRETURN.MESSAGE, "ViewModelEnviarPedido->enviarPedidoCommand")
                Me.referenciaPedido = pedido.cRETURN.MESSAGE
            End If
        Else
            Dim mensajeError As String
            ' The service call itself failed. Lens mode "L" gets a three-part explanation; every
            ' other mode gets the generic save error. Dialogs are shown only outside basket mode.
            If Me.pedido.MODO_FUNCIONAM = "L" Then
                mensajeError = strings.error_envio_pedido_paso2_1 & vbCr & strings.error_envio_pedido_paso2_2 & vbCr & strings.error_envio_pedido_paso2_3
                If (Me.pedido.bVieneDeCesta = False Or Me.pedido.enviadoDesdeCesta = False) Then
                    MsgBox(mensajeError)
                End If
            Else
                mensajeError = strings.error_grabacion_pedido
                If (Me.pedido.bVieneDeCesta = False Or Me.pedido.enviadoDesdeCesta = False) Then
                    MessageBox.Show(mensajeError, strings.advertencia)
                End If
            End If
            LogAlroza.EscribirEventLog("ViewModelEnviarPedido.enviarPedido. Error: " & mensajeError, "")

            ' Only in basket mode does a failed call advance paso to 1 here, keeping the order so
            ' it is not deleted.
            If (Me.pedido.bVieneDeCesta And Me.pedido.enviadoDesdeCesta) Then
                Me.Model.bBorrarPedido = False
                paso = 1
            End If
            Me.referenciaPedido = mensajeError
        End If

    End Sub

    Private _cerrarVentanaCommand As RelayCommand
    Public ReadOnly Property cerrarVentanaCommand As ICommand
        Get
            If _cerrarVentanaCommand Is Nothing Then
                _cerrarVentanaCommand = New RelayCommand(AddressOf cerrarVentana, AddressOf canCancel)
            End If
            Return _cerrarVentanaCommand
        End Get
    End Property
    ''' <summary>
    ''' Always allows closing; the command parameter is ignored.
    ''' </summary>
    Private Shared Function canCancel(ByVal param As Object) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Closing uses DialogResult, which WPF only accepts on a window shown as a dialog; the
    ''' exception it raises otherwise is swallowed so the rest of the method still runs.
    ''' </summary>
    Private Sub cerrarVentana(v As Window)
        Try
            v.DialogResult = True
        Catch ex As Exception

        End Try
        LogAlroza.EscribirEventLog("Cierra ventana Paso2 enviar pedido (ref:'" & pedido.CABIN.REF_CLIENT & "'). Resultado: " & Me.referenciaPedido, "ViewModelEnviarPedido->cerrarVentana")

        ' Notifications are sent only when the order was marked for deletion and PasoSegundaReceta
        ' is "1". A basket order that was not sent from the basket is removed from the basket by
        ' its TOKEN, and then the order screen is asked to reload.
        If Me.Model.bBorrarPedido = True And Me.Model.PasoSegundaReceta = "1" Then
            If Me.pedido.bVieneDeCesta = True And Me.pedido.enviadoDesdeCesta = False Then
                Mediator.NotifyColleagues(Of String)("BorraPedidoEnCesta", Me.pedido.TOKEN)
            End If
            Mediator.NotifyColleagues(Of Integer)("RecargaPantallaPedido", 0)
        End If
    End Sub

    Private _VerBotonValidarCommand As RelayCommand

    Public ReadOnly Property VerBotonValidarCommand As ICommand
        Get
            If _VerBotonValidarCommand Is Nothing Then
                _VerBotonValidarCommand = New RelayCommand(AddressOf VerBotonValidar, AddressOf canMostrarBotonValidar)
            End If
            Return _VerBotonValidarCommand
        End Get
    End Property

    Private Shared Function canMostrarBotonValidar(ByVal param As Object) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' The window parameter is ignored; this just repeats the full send sequence.
    ''' </summary>
    Private Sub VerBotonValidar(v As Window)
        enviarPedido()
    End Sub


#End Region

#Region "Metodos Privados"

    Private _printCommand As RelayCommand

    Public ReadOnly Property printCommand As ICommand
        Get
            If _printCommand Is Nothing Then
                _printCommand = New RelayCommand(AddressOf printPedido, AddressOf canPrint)
            End If

            Return _printCommand
        End Get
    End Property
    Private Shared Function canPrint(ByVal param As Object) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Wraps the current order alone in a report list and shows the report as a modal dialog.
    ''' </summary>
    Private Sub printPedido()

        Dim pedidos As New clsPedidosListaReporte

        pedidos.pedidos.Add(pedido)
        Dim rep As New PedidoReport()
        rep.pedidos = pedidos
        rep.ShowDialog()


    End Sub

    Public Sub ImprimirPedido()
        printPedido()
    End Sub

    ''' <summary>
    ''' Looks up the frame key from brand, model, size, origin and original bridge. For tracer
    ''' origin "B", it rebuilds the forms and then stamps each one with the order's height and frame
    ''' types. Forms whose LENTE trims and uppercases to "D" get the right-eye height and distance;
    ''' every other form gets the left-eye values. LENTE must not be Nothing.
    ''' </summary>
    Private Sub rellenar_datos_Secundarios()

        pedido.CABFRM.CLAVEMONTURA = MonturasDAO.getClaveMontura(pedido.CABFRM.MARCA, pedido.CABFRM.MODELO, pedido.CABFRM.CALIBRE, pedido.CABFRM.ORIGEN_DATOS, pedido.CABFRM.PUENTEORIG)
        If (pedido.CABFRM.ORIGEN_DATOS = "B") Then 'Si origen de los datos es trazador
            popularListaLecturas(_lecturasTrazador)
            For Each forma As clsZFORMAS In pedido.listFORMAS
                forma.ORIGEN = pedido.CABFRM.ORIGEN_DATOS
                forma.TIPO_ALTUR = pedido.CABFRM.TIPO_ALTURA
                forma.TIPO_MONTU = pedido.CABFRM.TIPO_MONTURA
                If (forma.LENTE.Trim().ToUpper() = "D") Then
                    forma.ALTURA = pedido.CABFRM.ALTURA_OD
                    forma.DIST_NP = pedido.CABFRM.DIST_NP_OD
                Else
                    forma.ALTURA = pedido.CABFRM.ALTURA_OI
                    forma.DIST_NP = pedido.CABFRM.DIST_NP_OI
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Chooses where the forms come from. Duplicated orders or orders from a prescription reuse the
    ''' model's order forms, and basket orders keep their own. Otherwise one form is built per
    ''' tracer reading, so an empty reading list leaves the order with no forms. The result replaces
    ''' listFORMAS, and preparaFormas runs afterwards on the final list.
    ''' </summary>
    Private Sub popularListaLecturas(lecturas As List(Of clsLecturasTrazador), Optional listaFormas As List(Of clsZFORMAS) = Nothing)

        Dim formas As New List(Of clsZFORMAS)
        If (ModelLocator.GetInstance().VieneDeDuplicar = True Or ModelLocator.GetInstance().pedido.bVieneDeReceta = True) Then
            formas = Me.Model.pedido.listFORMAS
        ElseIf (pedido.bVieneDeCesta = True) Then
            formas = pedido.listFORMAS
        Else
            For Each lectura As clsLecturasTrazador In lecturas
                Dim zforma As New clsZFORMAS()
                With zforma
                    .ALTURABOX = lectura.ALTURA_BOX
                    .ANCHURABOX = lectura.ANCHURA_BOX

                    ' The tracer marks the right lens "R", which becomes "D" with the right-eye
                    ' values; any other value becomes "I" with the left-eye values.
                    If lectura.LENTE.Trim().ToUpper() = "R" Then
                        .ALTURA = pedido.CABFRM.ALTURA_OD
                        .DIST_NP = pedido.CABFRM.DIST_NP_OD
                        .LENTE = "D"
                    Else
                        .ALTURA = pedido.CABFRM.ALTURA_OI
                        .DIST_NP = pedido.CABFRM.DIST_NP_OI
                        .LENTE = "I"
                    End If
                    .MARGEN = "100"
                    .ORIGEN = "B"
                    .LONGITUD = 600
                    .NUMPUNTOS = 600
                    ' This assignment runs after ORIGEN = "B" above, so the frame's data origin is
                    ' what is stored.
                    .ORIGEN = pedido.CABFRM.ORIGEN_DATOS
                    .PUENTE = lectura.PUENTE
                    .PUNTOS = lectura.PUNTOS_HEX
                    .TIPO_ALTUR = pedido.CABFRM.TIPO_ALTURA
                    .TIPO_MONTU = pedido.CABFRM.TIPO_MONTURA
                    .TIPOPUNTOS = lectura.TIPO_PUNTOS
                End With
                formas.Add(zforma)
                zforma = Nothing
            Next
        End If
        pedido.listFORMAS = formas
        Me.pedido.preparaFormas()
    End Sub
    ''' <summary>
    ''' Keeps the readings, builds forms from them, and copies the first reading's measurements into
    ''' the frame header. The list must contain at least one reading.
    ''' </summary>
    Public Sub recuperarLecturas(lecturas As List(Of clsLecturasTrazador))
        _lecturasTrazador = lecturas
        popularListaLecturas(_lecturasTrazador)
        ' Tracer values use "." as the decimal mark, and it is swapped for the current culture's
        ' separator, so "52.5" becomes "52,5" under a comma culture.
        Me.pedido.CABFRM.CALIBRE = _lecturasTrazador(0).ALTURA_BOX.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        Me.pedido.CABFRM.PUENTE = _lecturasTrazador(0).PUENTE.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        Me.pedido.CABFRM.ALT_BOX = _lecturasTrazador(0).ANCHURA_BOX.Replace(".", Thread.CurrentThread.CurrentCulture.NumberFormat.NumberDecimalSeparator)
    End Sub

    ''' <summary>
    ''' Judges whether a send produced a usable order. In mode "L", success means VBELN or LLAMADA
    ''' is non-blank. In mode "A", success means VBELN is blank and LLAMADA is non-blank, so mode
    ''' "A" with VBELN "123" fails. Any other mode always returns False.
    ''' </summary>
    Private Function pedidoCorrecto(Optional pedido As clsPedido = Nothing) As Boolean

        Dim modo As String = Me.MODO_FUNCIONAM
        If pedido Is Nothing Then
            pedido = Me.pedido
        Else
            modo = pedido.MODO_FUNCIONAM
        End If
        Dim resultado As Boolean = False

        ' The mode comes from this view model, or from the order passed in when one is given.
        If (modo = "L") Then
            If Not pedido.VBELN.IsWhiteSpaceOrEmpty() Or Not pedido.LLAMADA.IsWhiteSpaceOrEmpty() Then
                resultado = True
            End If
        ElseIf (modo = "A") Then
            If pedido.VBELN.IsWhiteSpaceOrEmpty() And Not pedido.LLAMADA.IsWhiteSpaceOrEmpty() Then
                resultado = True
            End If
        End If
        Return resultado
    End Function
#End Region


End Class
End Namespace
