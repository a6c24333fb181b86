' Turns the result of validating an order (the messages in its listTRETURN) into screen state and
' order flags, then either opens the send dialog or, in ALROZAFFS mode, places the order directly.
' The method first sets the dialog buttons by where the order came from. It then walks the return
' messages: an error aborts, known info and warning codes set flags or show popups, and all other
' text is collected for display. Next it handles clips and builds a ViewModelEnviarPedido that
' works on oPedido. After the dialog it copies the order back into basket entries, and then
' handles either the confirmed path (recipe cleanup, pickup request) or the cancel path. With
' bOculto set, no dialog is shown and messages are collected into cRETURN.MESSAGE instead.
Imports System.IO
Imports System.Text
Imports System.Windows

Imports Cylarel.Midetec.Aplicacion.DAO.OfertaDAO

Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.Modulos.Utilidades
Imports System.Configuration

Namespace ViewModel
Partial Public Class ViewModelPedido
    Inherits ViewModelBase

#Region "Métodos"
    ''' <summary>
    ''' oPedido is ByRef because it is replaced by the view model's pedido after the dialog.
    ''' CodigoRetorno is the outcome of the earlier validation call, and only enumOK leads to any
    ''' processing. sEspPrevioOD and sEspPrevioOI are the edge thicknesses to put back when the send
    ''' is not confirmed and PRECALIBRADO is "F".
    ''' </summary>
    Public Function cargaPaso1(ByRef oPedido As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.clsPedido, _
                                    ByVal CodigoRetorno As Modulos.Enumeraciones.eErrores, _
                                    ByVal enviarView As View.Pedido.EnviarPedido.EnviarPedidoView, _
                                    ByVal sEspPrevioOD As String, _
                                    ByVal sEspPrevioOI As String, _
                                    Optional ByVal bOculto As Boolean = False) As Boolean

        ' Collects the text returned by the pickup service when a mounting pickup is requested.
        Dim errores As String = ""
        ' Cleared here and again at the normal exit, so an "X" set by a ZR/562 message only lasts
        ' for this send attempt.
        oPedido.CABIN.ACEPTA_DUPLI = ""

        ' Any other code skips all processing and only logs and warns according to MODO_FUNCIONAM
        ' (see the Else branch).
        If CodigoRetorno = Modulos.Enumeraciones.eErrores.enumOK Then
            ' Created even in hidden mode, because several unguarded lines below read or write its
            ' controls and properties.
            enviarView = New View.Pedido.EnviarPedido.EnviarPedidoView
            ' Mounting orders ("X") whose data origin is not "G" tell the user through the tooltip
            ' that the mounting conditions must be accepted.
            If oPedido.CABIN.MONTAJE = "X" And Not oPedido.CABFRM.ORIGEN_DATOS = "G" Then
                If Not bOculto Then enviarView.BotonValidar.ToolTip = "Debes aceptar las Condiciones de Montaje"
            End If
            ' Reset before the message loop; only a ZR/539 message on an order not already sent
            ' from the basket turns it back on.
            oPedido.paso1_bMuestraBotonAceptar = False
            Dim bHayColorInconformeAberrante As Boolean = False
            Dim msjColor As String = ""
            ' There are three layouts. A basket order already sent shows only Salir. A basket
            ' order not yet sent shows Cancelar and Validar. Any other order hides Salir and
            ' leaves the other buttons as the view defines them.
            If oPedido.bVieneDeCesta And oPedido.enviadoDesdeCesta Then
                enviarView.BotonCancelar.Visibility = Windows.Visibility.Hidden
                enviarView.BotonValidar.Visibility = Windows.Visibility.Collapsed
                enviarView.botonSalir.Visibility = Windows.Visibility.Visible
            ElseIf oPedido.bVieneDeCesta And oPedido.enviadoDesdeCesta = False Then
                enviarView.botonSalir.Visibility = Windows.Visibility.Collapsed
                enviarView.BotonCancelar.Visibility = Windows.Visibility.Visible
                enviarView.BotonValidar.Visibility = Windows.Visibility.Visible
            Else
                enviarView.botonSalir.Visibility = Windows.Visibility.Collapsed
            End If

            'Si tenemos información en LISTTRET, indicamos qué le ocurre al pedido
            If Not oPedido.listTRETURN Is Nothing AndAlso oPedido.listTRETURN.Count > 0 Then
                ' Messages are handled in list order. The first message of type "E" ends the whole
                ' method, so later messages are never shown and the send dialog is never opened.
                For Each oRet As ClassLibraryAlroza.Estructuras.clsBAPIRET1 In oPedido.listTRETURN
                    If oRet.TYPE = "E" Then
                        Try

                            'Log de Registro

                            Dim sAceptaCreditoRatio As String = IIf(String.IsNullOrEmpty(oPedido.CABFRM.ORIGEN_DATOS), "N", "S")
                            ' The "" & prefix turns Nothing into text. The result is "S" when
                            ' either eye has any PRECALIBRADO value.
                            Dim sAceptaPrecalibrado As String = IIf(String.IsNullOrEmpty("" & oPedido.ojoInDerecho.PRECALIBRADO & oPedido.ojoInIzquierdo.PRECALIBRADO), "N", "S")
                            Dim sFocoMat As String = oPedido.ojoInDerecho.FOCO_MATERIAL & oPedido.ojoInIzquierdo.FOCO_MATERIAL
                            ' Logs the failure as ID-NUMBER.MESSAGE; for example, ID "ZR", NUMBER
                            ' 100 and MESSAGE "x" are logged as "ZR-100.x". The empty Catch keeps
                            ' a logging failure from stopping the error path.
                            Modulos.Utilidades.GuardaRegistroUsos(oPedido.CLIENTE, Modulos.Utilidades.TokenRegistro(dHoraRegistroEntradaPantallaRealizarPedido), "REALIZAR PEDIDO", dHoraInicioRegistro, Now, "ENVIAR PEDIDO ERROR", "ViewModelPedido.vb", "", "", "", sAceptaCreditoRatio, sAceptaPrecalibrado, sFocoMat, "" & oRet.ID & "-" & oRet.NUMBER & "." & oRet.MESSAGE, "", "")
                        Catch ex As Exception

                        End Try
                        If Not bOculto Then
                            Windows.MessageBox.Show(Strings.pedido_con_errores, Strings.advertencia, MessageBoxButton.OK, MessageBoxImage.Exclamation)
                        End If
                        ' Before aborting, each eye whose product passes
                        ' bMiraSiMaximaAPartirJergaSinOjo gets DIAMETRO "OK". A rejected ZR/578
                        ' warning does the same.
                        If bMiraSiMaximaAPartirJergaSinOjo(oPedido.ojoInDerecho.JER_EDI_INET) Then
                            oPedido.ojoInDerecho.DIAMETRO = "OK"
                        End If
                        If bMiraSiMaximaAPartirJergaSinOjo(oPedido.ojoInIzquierdo.JER_EDI_INET) Then
                            oPedido.ojoInIzquierdo.DIAMETRO = "OK"
                        End If
                        ' Returning here skips the final clearing of ACEPTA_DUPLI, so an "X" set
                        ' by an earlier ZR/562 in this loop stays on the order.
                        cargaPaso1 = False
                        Exit Function
                    ElseIf oRet.TYPE = "I" And oRet.ID = "ZR" And oRet.NUMBER = 539 Then
                        'Alternativa de producto
                        oPedido.paso1_sMensajeAMostrar = Strings.aviso_alternativa_producto
                        ' The alternative-product notice is the localized text, a carriage return,
                        ' and then the server's own message.
                        oPedido.paso1_sMensajeAMostrar &= ControlChars.Cr
                        oPedido.paso1_sMensajeAMostrar &= oRet.MESSAGE
                        oPedido.paso1_bMuestraMensaje = True
                        ' The accept button is offered only when the order was not sent from the
                        ' basket.
                        If Not oPedido.enviadoDesdeCesta Then oPedido.paso1_bMuestraBotonAceptar = True
                        ' Disabling Validar here is copied onto the quick-send dialog's button
                        ' further down.
                        If Not bOculto Then enviarView.BotonValidar.IsEnabled = False
                    ElseIf oRet.TYPE = "I" And oRet.ID = "ZR" And oRet.NUMBER = 341 Then
                        'No hay montura
                        oPedido.paso1_sMensajeAMostrar = Strings.aviso_falta_montura
                        ' The missing-frame notice carries no server text, and it forces the
                        ' accept button off even if ZR/539 turned it on earlier.
                        oPedido.paso1_sMensajeAMostrar &= ControlChars.Cr
                        oPedido.paso1_bMuestraBotonAceptar = False
                        oPedido.paso1_bMuestraMensaje = True
                        If Not bOculto Then enviarView.BotonValidar.IsEnabled = False
                    ElseIf oRet.TYPE = "W" And oRet.ID = "ZR" And oRet.NUMBER = 552 Then
                        'Aviso de color
                        If Not bOculto Then
                            ' For the ZR/552 color warning, the notice is shown and the arrival
                            ' and departure dates and times are hidden.
                            enviarView.Paso1.lblTituloAvisoColor.Visibility = Windows.Visibility.Visible
                        End If
                        If Not bOculto Then enviarView.Paso1.txtAvisoColor.Visibility = Windows.Visibility.Visible
                        If Not bOculto Then enviarView.Paso1.txtFechaLlegada.Visibility = Windows.Visibility.Hidden
                        If Not bOculto Then enviarView.Paso1.txtHoraLlegada.Visibility = Windows.Visibility.Hidden
                        If Not bOculto Then enviarView.Paso1.txtFechaSalida.Visibility = Windows.Visibility.Hidden
                        If Not bOculto Then enviarView.Paso1.txtHoraSalida.Visibility = Windows.Visibility.Hidden
                        ' While this flag stays True, the send view model runs in "COLOR" mode. In
                        ' hidden mode no popup is shown, so the flag stays True.
                        bHayColorInconformeAberrante = True
                        If Not bOculto Then
                            ' Width and button setup leave a single Aceptar button, with the
                            ' "conforme" option preselected.
                            Dim msg As New View.Comun.PopUpMsgBoxRepColor

                            msg.Width = 500
                            msg.btnDcho.Visibility = Windows.Visibility.Collapsed
                            msg.btnIzqdo.Visibility = Windows.Visibility.Collapsed
                            msg.btnCentral.Content = Strings.aceptar

                            msg.rdbConforme.IsChecked = True
                            Try
                                ' There is no Exit For, so the last visible window in the
                                ' enumeration becomes the owner. Any error leaves the popup
                                ' without an owner.
                                For Each w In Application.Current.Windows
                                    If w.isvisible Then
                                        msg.Owner = w
                                    End If
                                Next
                            Catch ex As Exception
                                'no poner el owner del mensaje a la ventana del hijo
                            End Try
                            msg.ShowDialog()
                            ' The marker is removed first and only re-added when the user accepts.
                            ' This keeps it in OBSERV at most once. For example, "abc ()SIN
                            ' GARANTÍA DE COLOR" becomes "abc" and then the same text again.
                            oPedido.CABIN.OBSERV = oPedido.CABIN.OBSERV.Replace(" ()SIN GARANTÍA DE COLOR", "")
                            If msg.rdbConforme.IsChecked Then
                                If Not bOculto Then
                                    enviarView.Paso1.lblTituloAvisoColor.Visibility = Windows.Visibility.Collapsed
                                End If
                                If Not bOculto Then enviarView.Paso1.txtAvisoColor.Visibility = Windows.Visibility.Collapsed
                                oPedido.CABIN.OBSERV = oPedido.CABIN.OBSERV.Replace(" ()SIN GARANTÍA DE COLOR", "") & " ()SIN GARANTÍA DE COLOR"
                                bHayColorInconformeAberrante = False
                                ' Records on the view that the user accepted having no color
                                ' guarantee.
                                enviarView.bConformeNoGarantiaColor = True

                                ' Blanks the first list entry with the same CODE, ID and MESSAGE
                                ' (normally oRet itself). Once NUMBER is 0 and ID is "", later
                                ' readers of listTRETURN no longer see it as a ZR/552 warning.
                                ' Only the element's properties change, so the For Each over the
                                ' list keeps going. Any exception during the scan is swallowed.
                                Dim cont As Integer = 0
                                Try
                                    While cont <= oPedido.listTRETURN.Count
                                        If oPedido.listTRETURN(cont).CODE = oRet.CODE And _
                                           oPedido.listTRETURN(cont).ID = oRet.ID And _
                                           oPedido.listTRETURN(cont).MESSAGE = oRet.MESSAGE Then
                                            oPedido.listTRETURN(cont).NUMBER = 0
                                            oPedido.listTRETURN(cont).ID = ""
                                            oPedido.listTRETURN(cont).MESSAGE = ""
                                            Exit While
                                        End If
                                        cont += 1
                                    End While
                                Catch ex As Exception

                                End Try
                            ElseIf msg.rdbNoConforme.IsChecked Then
                                ' Choosing "no conforme" keeps the flag True, so the send view
                                ' model opens in "COLOR" mode.
                                bHayColorInconformeAberrante = True
                            End If
                            ' Releases the popup reference once its choice has been read.
                            msg = Nothing

                        End If
                    ElseIf oRet.TYPE = "W" And oRet.ID = "ZR" And oRet.NUMBER = 578 And Not bOculto Then
                        'Comprobación modelos aberrantes
                        Dim msg As New View.Comun.PopUpMsgBoxGeneral
                        ' In hidden mode this ZR/578 case does not match, so the message falls
                        ' through to the final Else and is added to msjColor.
                        msg.btnDcho.Visibility = Windows.Visibility.Collapsed
                        msg.btnIzqdo.Content = Strings.aceptar
                        msg.btnCentral.Content = Strings.cancelar
                        msg.txtTextoMsgBox.Text = Strings.aviso_diferentes_alturas
                        msg.ShowDialog()

                        ' "I" is the left Aceptar button. Cancelar or closing the popup resets
                        ' DIAMETRO like an error does and aborts the method.
                        If msg.sBotonSeleccionado <> "I" Then
                            If bMiraSiMaximaAPartirJergaSinOjo(oPedido.ojoInDerecho.JER_EDI_INET) Then
                                oPedido.ojoInDerecho.DIAMETRO = "OK"
                            End If
                            If bMiraSiMaximaAPartirJergaSinOjo(oPedido.ojoInIzquierdo.JER_EDI_INET) Then
                                oPedido.ojoInIzquierdo.DIAMETRO = "OK"
                            End If
                            msg = Nothing
                            cargaPaso1 = False
                            Exit Function
                        End If
                        msg = Nothing

                    ElseIf oRet.TYPE = "W" And oRet.ID = "ZR" And oRet.NUMBER = 562 Then
                        ' A duplicate-order warning is ignored for orders coming from a recipe.
                        If Not oPedido.bVieneDeReceta Then
                            'Mensaje de pedido duplicado

                            Dim msg As String = Strings.mensaje_pedido_duplicado
                            Dim arrayMsgDuplis As Array = " ; ".Split(";")
                            ' MESSAGE_V3 holds ";"-separated values, and the first one is the
                            ' client reference put into the text.
                            arrayMsgDuplis = oRet.MESSAGE_V3.Split(";")
                            Dim sRefClient As String = ""

                            If arrayMsgDuplis.Length > 0 Then sRefClient = arrayMsgDuplis(0)
                            ' MESSAGE_V1 "P" is an order and "R" is a recipe. An order number in
                            ' V2 that starts with "P" is shown as "PA". For example, V1 "P", V2
                            ' "123" and V3 "REF1;x" fill {1} with Strings.pedido, {2} with "123"
                            ' and {0} with "REF1". Any other V1 adds no text but still sets
                            ' ACEPTA_DUPLI.
                            If oRet.MESSAGE_V1 = "P" And Not Left(oRet.MESSAGE_V2, 1) = "P" Then
                                'pedido "normal"
                                msg = msg.Replace("{1}", Strings.pedido)
                                msg = msg.Replace("{2}", oRet.MESSAGE_V2)
                                msg = msg.Replace("{0}", sRefClient)
                                ' Each duplicate notice is followed by a dashed separator line.
                                msjColor &= msg & ControlChars.Cr
                                msjColor &= "-----------------------------------" & ControlChars.Cr
                            ElseIf oRet.MESSAGE_V1 = "P" And Left(oRet.MESSAGE_V2, 1) = "P" Then
                                'pedido "provisional"
                                msg = msg.Replace("{1}", Strings.pedido)
                                msg = msg.Replace("{2}", "PA")
                                msg = msg.Replace("{0}", sRefClient)
                                msjColor &= msg & ControlChars.Cr
                                msjColor &= "-----------------------------------" & ControlChars.Cr
                            ElseIf oRet.MESSAGE_V1 = "R" Then
                                'receta
                                msg = msg.Replace("{1}", Strings.receta)
                                msg = msg.Replace("{2}", oRet.MESSAGE_V2)
                                msg = msg.Replace("{0}", sRefClient)
                                msjColor &= msg & ControlChars.Cr
                                msjColor &= "-----------------------------------" & ControlChars.Cr
                            End If
                            Dim numPedidoNotUsed As String = ""
                            If Not bOculto Then
                                enviarView.Paso1.txtAvisoErrores.Visibility = Windows.Visibility.Visible
                            End If
                            ' Marks the duplicate as accepted for this send; the flag is cleared
                            ' again on the normal exit.
                            oPedido.CABIN.ACEPTA_DUPLI = "X"
                        End If

                    Else
                        ' Any message not matched above is added as-is. This includes other "I"
                        ' and "W" numbers, other message types, and ZR/578 in hidden mode.
                        msjColor &= oRet.MESSAGE & ControlChars.Cr


                        If Not bOculto Then
                            enviarView.Paso1.txtAvisoErrores.Visibility = Windows.Visibility.Visible
                        End If
                    End If
                Next
                If Not bOculto Then
                    ' The collected text is appended after whatever the warning box already holds,
                    ' with a leading carriage return.
                    enviarView.Paso1.txtAvisoErrores.Text = enviarView.Paso1.txtAvisoErrores.Text & ControlChars.Cr & msjColor
                End If
                If bOculto Then
                    ' Hidden mode has no screen, so the collected text and any step-1 notice are
                    ' appended to cRETURN.MESSAGE for the caller. IIf evaluates both branches.
                    oPedido.cRETURN.MESSAGE = "" & oPedido.cRETURN.MESSAGE & ControlChars.Cr & msjColor & IIf(oPedido.paso1_bMuestraMensaje, ControlChars.Cr & oPedido.paso1_sMensajeAMostrar, "")
                End If
            End If
            ' Outside the basket, clips are read from the view model's own pedido and enviarClips
            ' receives Nothing. For basket orders, oPedido's clips are used and oPedido is passed.
            ' In both cases NoHayLentes is read from pedido.
            If Not oPedido.bVieneDeCesta Then
                If pedido.ListaClipsPedido.Count > 0 And Not pedido.NoHayLentes Then
                    ' Runs only when there are clips and NoHayLentes is False.
                    enviarClips("V", True, bOculto, Nothing)

                End If
                ' Each clip message is trimmed and added on its own line. The clips panel becomes
                ' visible only if at least one clip has a message.
                For Each c As ClassLibraryAlroza.EntidadesAlroza.clsClip In pedido.ListaClipsPedido
                    If Not String.IsNullOrEmpty(c.mensaje) Then
                        enviarView.Paso1.stkCLIPS.Visibility = Windows.Visibility.Visible
                        enviarView.Paso1.txtResultadoClips.Text = "" & enviarView.Paso1.txtResultadoClips.Text & c.mensaje.Trim & ControlChars.NewLine
                        enviarView.Paso1.txtResultadoClips.Visibility = Windows.Visibility.Visible
                    End If
                Next
            Else
                If oPedido.ListaClipsPedido.Count > 0 And Not pedido.NoHayLentes Then
                    enviarClips("V", True, bOculto, oPedido)

                End If
                For Each c As ClassLibraryAlroza.EntidadesAlroza.clsClip In oPedido.ListaClipsPedido
                    If Not String.IsNullOrEmpty(c.mensaje) Then
                        enviarView.Paso1.stkCLIPS.Visibility = Windows.Visibility.Visible
                        enviarView.Paso1.txtResultadoClips.Text = "" & enviarView.Paso1.txtResultadoClips.Text & c.mensaje.Trim & ControlChars.NewLine
                        enviarView.Paso1.txtResultadoClips.Visibility = Windows.Visibility.Visible
                    End If
                Next
            End If

            Dim tipoLenteDer As String, tipoLenteIzq As String
            ' Only outside ALROZAFFS mode is the send window opened. The Else branch asks the lab
            ' service for the work ticket instead.
            If Model.Mode <> "ALROZAFFS" Then
                ' Each eye gets its own lens type and stock check, using its product, cylinder,
                ' sphere and sphere sign.
                tipoLenteDer = getTipoLente(oPedido.ojoInDerecho.JER_EDI_INET)
                Dim bEsVidriosDeStockD As Boolean = False
                bEsVidriosDeStockD = MiraSiEsDeStock(oPedido.ojoInDerecho.JER_EDI_INET, tipoLenteDer, oPedido.ojoInDerecho.CILINDRO_CON_SIGNO, oPedido.ojoInDerecho.ESFERA_CON_SIGNO, oPedido.ojoInDerecho.SIGNO_ESF)
                tipoLenteIzq = getTipoLente(oPedido.ojoInIzquierdo.JER_EDI_INET)
                Dim bEsVidriosDeStockI As Boolean = False
                bEsVidriosDeStockI = MiraSiEsDeStock(oPedido.ojoInIzquierdo.JER_EDI_INET, tipoLenteIzq, oPedido.ojoInIzquierdo.CILINDRO_CON_SIGNO, oPedido.ojoInIzquierdo.ESFERA_CON_SIGNO, oPedido.ojoInIzquierdo.SIGNO_ESF)
                ' Dates and center turn red when either eye is stock-only or a stock glass while
                ' the order center does not contain "STOCK". String.Concat turns a Nothing center
                ' into "" before ToUpper.
                If Not bOculto And Not String.Concat("", oPedido.CABOUT.CENTRO_PED).ToUpper.Contains("STOCK") And (oPedido.ojoInDerecho.SOLO_STOCK = "X" Or oPedido.ojoInIzquierdo.SOLO_STOCK = "X" Or bEsVidriosDeStockD Or bEsVidriosDeStockI) Then
                    enviarView.Paso1.txtFechaSalida.Foreground = New Media.SolidColorBrush(Media.Colors.Red)
                    enviarView.Paso1.txtHoraSalida.Foreground = New Media.SolidColorBrush(Media.Colors.Red)
                    enviarView.Paso1.txtCentroPedido.Foreground = New Media.SolidColorBrush(Media.Colors.Red)
                    enviarView.Paso1.txtFechaLlegada.Foreground = New Media.SolidColorBrush(Media.Colors.Red)
                    enviarView.Paso1.txtHoraLlegada.Foreground = New Media.SolidColorBrush(Media.Colors.Red)
                End If

                ' Together with the log after the dialog, this timestamps how long the user spent
                ' in step 1.
                Modulos.LogAlroza.EscribirEventLog("Hora de inicio envio a SAP paso1 (ref:'" & oPedido.CABIN.REF_CLIENT & "'): " & Now.ToString, "EnviarPedido")

                'aquí hay que chequear erh si lleva diagnóstico, gestionar receta si hubiera, y comprobar si se quiere montaje
                Dim vmEnvPedidoPant As New ViewModelEnviarPedido
                ' Precedence is as follows: the default is "L", an unresolved color warning gives
                ' "COLOR", and an order in mode "A" overrides both. For example, the color flag
                ' True with an order in "A" gives "A".
                vmEnvPedidoPant.MODO_FUNCIONAM = "L"
                If bHayColorInconformeAberrante Then vmEnvPedidoPant.MODO_FUNCIONAM = "COLOR"
                If oPedido.MODO_FUNCIONAM = "A" Then vmEnvPedidoPant.MODO_FUNCIONAM = "A"                'modo Alternativas a las ofertas no válidas
                vmEnvPedidoPant.dHoraInicioRegistro = dHoraInicioRegistro

                ' The view model works on oPedido, and the order is read back from it once the
                ' dialog closes.
                vmEnvPedidoPant.pedido = oPedido

                ' No dialog runs in hidden mode, so the chosen mode is written straight onto the
                ' order.
                If bOculto Then vmEnvPedidoPant.pedido.MODO_FUNCIONAM = vmEnvPedidoPant.MODO_FUNCIONAM

                vmEnvPedidoPant.CondicionesAceptadas = oPedido.condicionesMontajeAceptadas
                ' The tracer readings held by this view model are passed on for the send.
                vmEnvPedidoPant.LecturasTrazador = _lecturasTrazador

                ' Step 1 may offer another product for a promotion (JER_EDI_CAMB_O*): accepting it
                ' flags the eyes it applies to for the send, and a basket order is recalculated ("R").
                If Not bOculto AndAlso (Not String.IsNullOrEmpty(oPedido.CABIN.JER_EDI_CAMB_OD) Or Not String.IsNullOrEmpty(oPedido.CABIN.JER_EDI_CAMB_OI)) Then
                    Dim vCambio As New View.Pedido.EnviarPedido.CambioProductoView With {.DataContext = vmEnvPedidoPant, .Owner = ParentWindow}
                    ' The "" & prefix keeps an unset product or promotion from producing Nothing
                    ' in the text.
                    vCambio.DescripcionCambioOD.Text = "" & oPedido.CABIN.JER_EDI_CAMB_OD & " " & oPedido.CABIN.PROMO_CAMB_OD
                    vCambio.DescripcionCambioOI.Text = "" & oPedido.CABIN.JER_EDI_CAMB_OI & " " & oPedido.CABIN.PROMO_CAMB_OI
                    vCambio.ShowDialog()
                    If vCambio.AceptaCambios Then
                        If Not String.IsNullOrEmpty(oPedido.CABIN.JER_EDI_CAMB_OD) Then oPedido.CABIN.FLAG_CAMB_PROMO_OD = "S"
                        If Not String.IsNullOrEmpty(oPedido.CABIN.JER_EDI_CAMB_OI) Then oPedido.CABIN.FLAG_CAMB_PROMO_OI = "S"
                        oPedido.DEBE_RECALCULAR_POR_PROMOCION = "R"
                    End If
                End If

                If Not bOculto Then enviarView.DataContext = vmEnvPedidoPant

                If Not bOculto Then enviarView.Owner = ParentWindow

                ' Fills the send view's extra fields from the order held by the view model.
                If Not bOculto Then rellenaNuevosCampos(enviarView, vmEnvPedidoPant.pedido)

                ' Stays False in hidden mode because no dialog runs, so hidden calls always take
                ' the not-confirmed branch below.
                Dim resultaDialogo As Object = False

                ' This is a late-bound assignment through DataContext. It passes this screen's
                ' entry time to the send view model.
                If Not bOculto Then enviarView.DataContext.dHoraRegistroEntradaPantallaRealizarPedido = dHoraRegistroEntradaPantallaRealizarPedido

                If Not bOculto And bEnvioRapido Then
                    ' Quick send: Validar only closes the dialog, so the definitive send and the
                    ' close that EnviarPedidoView's Aceptar and Cerrar run are run here.
                    Dim vRapido As New View.Pedido.EnviarPedido.EntraDestinatarioRapidoView With {.DataContext = vmEnvPedidoPant, .Owner = ParentWindow}
                    ' ZR/539 and ZR/341 above disable the send dialog's BotonValidar; the quick one follows.
                    vRapido.BotonValidar.IsEnabled = enviarView.BotonValidar.IsEnabled
                    ' Only a True dialog result leads to the send; cancelling or closing skips it.
                    resultaDialogo = vRapido.ShowDialog()
                    If resultaDialogo Then
                        vmEnvPedidoPant.dHoraInicioRegistro = Now
                        ' The start time is reset so that the send is timed from confirmation.
                        vmEnvPedidoPant.enviarPedido()
                        vmEnvPedidoPant.cerrarVentanaCommand.Execute(vRapido)
                    End If
                ElseIf Not bOculto Then
                    resultaDialogo = enviarView.ShowDialog()
                End If

                ' Logs the end of step 1 and 2 for the same reference.
                Modulos.LogAlroza.EscribirEventLog("Hora fin envio a SAP paso1,2 (ref:'" & oPedido.CABIN.REF_CLIENT & "'): " & Now.ToString, "EnviarPedido")

                'Si se ha recalculado como pedido Alternativo en la pantalla de enviar pedido se actualiza 
                'el objeto caja de pedidos con los datos de este

                oPedido = vmEnvPedidoPant.pedido
                ' Keeps the mounting-conditions acceptance made in the dialog.
                oPedido.condicionesMontajeAceptadas = vmEnvPedidoPant.CondicionesAceptadas
                ' When a promotion change must be recalculated, the basket entry with the same
                ' TOKEN takes this order and is marked for step-2 recalculation.
                If oPedido.bVieneDeCesta And oPedido.DEBE_RECALCULAR_POR_PROMOCION = "R" Then
                    For Each oPed As ClassLibraryAlroza.EntidadesAlroza.clsPedidoEnCesta In Model.listaPedidosCesta
                        If oPed.TOKEN = oPedido.TOKEN Then
                            oPed.pedido = oPedido
                            oPed.bPaso2Calculado = False
                        End If

                    Next
                End If
                ' A confirmed basket order replaces its basket entry and is marked as calculated.
                ' If both blocks apply, this later True overrides the earlier False.
                If oPedido.bVieneDeCesta And resultaDialogo Then
                    oPedido = vmEnvPedidoPant.pedido
                    For Each medido As ClassLibraryAlroza.EntidadesAlroza.clsPedidoEnCesta In Model.listaPedidosCesta
                        If medido.TOKEN = oPedido.TOKEN Then
                            medido.pedido = oPedido
                            medido.bPaso2Calculado = True
                        End If
                    Next
                End If

                ' The confirmed path needs a True dialog result and Model.bBorrarPedido.
                If resultaDialogo = True And Model.bBorrarPedido Then
                    Modulos.LogAlroza.EscribirEventLog("Fin envío`pedido a SAP (ref:'" & oPedido.CABIN.REF_CLIENT & "') (Confirmado): " & Now.ToString, "EnviarPedido")
                    ' An order tied to a recipe deletes that recipe, and then the recipe list is
                    ' searched again so it is refreshed.
                    If Not String.IsNullOrEmpty(oPedido.RECETA.Trim) Then
                        'si tiene asociada una receta hay que volver a buscar las recetas sin numpedido (y borrarla de la tabla)

                        BorrarReceta()
                        Dim vmRecetas As New ViewModelRecetas
                        vmRecetas.fBuscarRecetas()
                    End If
                    ' Clears the mode set for this send so the next order starts fresh.
                    oPedido.MODO_FUNCIONAM = ""
                    ' The same mounting condition as the tooltip above decides whether a pickup is
                    ' offered. FLAG_RECOGIDA in the config chooses between the question and a
                    ' plain notice.
                    If oPedido.CABIN.MONTAJE = "X" And Not oPedido.CABFRM.ORIGEN_DATOS = "G" Then
                        If Model.DatosConfig.DETALLES.FLAG_RECOGIDA = "X" Then
                            Dim msgboxRecogida As New View.Comun.PopUpMsgBoxGeneral
                            msgboxRecogida.txtTextoMsgBox.Text = Strings.desea_recogida
                            msgboxRecogida.btnCentral.Visibility = Windows.Visibility.Collapsed
                            msgboxRecogida.btnIzqdo.Visibility = Windows.Visibility.Visible
                            ' "SI" is the left button, which the popup reports as "I".
                            msgboxRecogida.btnIzqdo.Content = "SI"
                            msgboxRecogida.btnDcho.Visibility = Windows.Visibility.Visible
                            msgboxRecogida.btnDcho.Content = "NO"

                            'BLOQUE PARA PREGUNTAR POR ENVÍO RECOGIDA A SOLICITANTE O DESTINATARIO

                            If pedido.CABIN.KUNNR <> pedido.CABIN.KUNWE Then
                                ' The choice between solicitante and destinatario appears only
                                ' when the ordering customer (KUNNR) differs from the ship-to
                                ' (KUNWE). Destinatario is preselected when the order already has
                                ' a recipient pickup number.
                                msgboxRecogida.stkSelecDestRecogida.Visibility = Windows.Visibility.Visible
                                If oPedido.numPedidoRecogidaDestinatario <> "" Then
                                    msgboxRecogida.rdbDestinatario.IsChecked = True
                                End If
                            End If
                            'FIN BLOQUE SELCT CLIENTE RECOGIDA

                            Try
                                ' Takes the first visible window as owner; any error leaves the
                                ' popup without an owner.
                                For Each w In Application.Current.Windows
                                    If w.isvisible Then
                                        msgboxRecogida.Owner = w
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                                'no poner el owner del mensaje a la ventana del hijo
                            End Try
                            msgboxRecogida.ShowDialog()
                            Dim resultadoRecogida As String = msgboxRecogida.sBotonSeleccionado
                            ' Defaults to the ordering customer; the radio buttons can switch it
                            ' to the ship-to.
                            Dim sKunnrRecogida As String = pedido.CABIN.KUNNR
                            If msgboxRecogida.rdbSolicitante.IsChecked Then
                                sKunnrRecogida = pedido.CABIN.KUNNR
                            ElseIf msgboxRecogida.rdbDestinatario.IsChecked Then
                                sKunnrRecogida = pedido.CABIN.KUNWE
                            End If


                            ' Only "SI" requests a pickup. CodigoRetorno is preset to error so
                            ' that it only reads OK if the service call succeeds.
                            If resultadoRecogida = "I" Then
                                CodigoRetorno = Modulos.Enumeraciones.eErrores.enumERROR
                                errores = ""
                                ' Asks the pickup service for a mounting pickup ("M", "I") for the
                                ' chosen customer. The returned text comes back in errores.
                                Modulos.Utilidades.AbrirVentanaEspera(Modulos.Enumeraciones.eServicios.ePedidosSolicitarRecogida, Strings.ventana_espera_esperar, CodigoRetorno, errores, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "M", "", Nothing, Nothing, "I", sKunnrRecogida)
                                If CodigoRetorno = Modulos.Enumeraciones.eErrores.enumOK Then
                                    ' On success the message adds a reminder to write "MONTAJE" on
                                    ' the outside of the package.
                                    MsgBox("Recogida Montaje:" & ControlChars.Cr & errores & ControlChars.Cr + ControlChars.Cr + "Recuerde escribir en el exterior del paquete la palabra ""MONTAJE""")
                                Else
                                    MsgBox("Recogida Montaje:" & ControlChars.Cr & errores)
                                End If
                            End If
                        Else
                            ' Without FLAG_RECOGIDA, the user only gets an Aceptar notice about
                            ' arranging pickup.
                            Dim msgboxRecogida As New View.Comun.PopUpMsgBoxGeneral
                            msgboxRecogida.txtTextoMsgBox.Text = Strings.aviso_si_quiere_recogida_llamar_ATC
                            msgboxRecogida.btnCentral.Visibility = Windows.Visibility.Visible
                            msgboxRecogida.btnIzqdo.Visibility = Windows.Visibility.Collapsed
                            msgboxRecogida.btnCentral.Content = Strings.aceptar
                            msgboxRecogida.btnDcho.Visibility = Windows.Visibility.Collapsed

                            For Each w In Application.Current.Windows
                                If w.isvisible Then
                                    msgboxRecogida.Owner = w
                                    Exit For
                                End If
                            Next
                            msgboxRecogida.ShowDialog()
                        End If
                    End If

                    ' After a confirmed send in second-recipe step "1", the sequence counter and
                    ' the original reference are reset.
                    If Model.PasoSegundaReceta = "1" Then
                        Model.iNumeroPedidoSecuencial = 0
                        Model.Ref_Original = ""
                    End If
                Else
                    ' Not confirmed (which includes every hidden call): the edge thicknesses from
                    ' before step 1 are restored when PRECALIBRADO is "F".
                    If oPedido.PRECALIBRADO = "F" Then
                        oPedido.ojoInDerecho.ESP_BORDE = sEspPrevioOD
                        oPedido.ojoInIzquierdo.ESP_BORDE = sEspPrevioOI
                    End If
                    Modulos.LogAlroza.EscribirEventLog("Fin envío pedido a SAP (ref:'" & oPedido.CABIN.REF_CLIENT & "') (Cancelado): " & Now.ToString, "EnviarPedido")
                    ' The mode is cleared only in visible mode; hidden calls keep the mode written
                    ' at the start of the dialog setup.
                    If Not bOculto Then
                        oPedido.MODO_FUNCIONAM = ""
                    End If
                    If Not String.IsNullOrEmpty(oPedido.RECETA.Trim) Then
                    End If
                End If
            ElseIf Not bOculto Then
                ' ALROZAFFS has no send window: the validated order is placed here (mode "L") and
                ' the work ticket is asked for under the number the lab gives it. The hidden basket
                ' step only validates the order; it is placed when the basket is sent.
                oPedido.MODO_FUNCIONAM = "L"
                ' Both a failing send code and an empty VBELN count as failure. The early return
                ' also skips clearing ACEPTA_DUPLI.
                If Servicios.ServicioPedidos.EnviarPedido(oPedido) <> Modulos.Enumeraciones.eErrores.enumOK OrElse String.IsNullOrEmpty(oPedido.VBELN) Then
                    MsgBox(Strings.error_envio_pedido_paso2_1 & ControlChars.Cr & Strings.error_envio_pedido_paso2_2 & ControlChars.Cr & Strings.error_envio_pedido_paso2_3, MsgBoxStyle.OkOnly)
                    Return False
                End If
                Try
                    Dim sNumPedido As String = oPedido.VBELN
                    ' The work ticket is fetched for the order number VBELN and does not affect
                    ' the order, which is already placed. Any failure here is swallowed.
                    Dim wsSpyca As New SpycaWS.SpycaWS
                    Dim sUrlSpyca As String = ""
                    Try
                        ' The service URL comes from the application setting URLWebServiceSpyca.
                        sUrlSpyca = ConfigurationManager.AppSettings("URLWebServiceSpyca")
                        wsSpyca.Url = sUrlSpyca
                        Dim sResultadoLogin As String = ""
                        Dim sMensajeLogin As String = ""
                        sResultadoLogin = wsSpyca.SpycaUsrLogin("<spyca-usuario>", "<spyca-clave>", sMensajeLogin)
                        ' The ticket is fetched only when the login returns exactly "OK".
                        If sResultadoLogin = "OK" Then
                            Dim sContenidoOT As String = ""
                            sContenidoOT = wsSpyca.SpycaOMA_GetOMAOT("<spyca-usuario>", sNumPedido, 0, "*", "101", Nothing, Nothing)
                            Dim sMarcaTiempo As String = ""
                            sMarcaTiempo = Format(Now, "yyyyMMddHHmmssfff")
                            ' The file name is a 17-digit yyyyMMddHHmmssfff stamp followed by
                            ' VBELN, with the .lms extension, written as UTF-8 into
                            ' Model.sRutaPrintingOT.
                            File.WriteAllText(Model.sRutaPrintingOT & "\" & sMarcaTiempo & sNumPedido & ".lms", sContenidoOT, Encoding.UTF8)
                        End If
                    Catch ex As Exception
                        sUrlSpyca = ""
                    End Try
                Catch ex As Exception

                End Try
                ' Tells the other view models to reload the order screen before the confirmation
                ' showing the order number.
                Mediator.NotifyColleagues(Of Integer)("RecargaPantallaPedido", 0)
                MsgBox("Order successfuly sent: " & ControlChars.Cr & oPedido.VBELN)
            End If

            Try
                ' Refreshes the customer's voucher list after every enumOK path that gets here;
                ' failures are ignored.
                BuscaListaBonosCLi()
            Catch

            End Try
        Else

            ' The non-OK code is logged. The message depends on the order mode: "V" reports a save
            ' error, "L" a send error, and any other mode shows nothing.
            Modulos.LogAlroza.EscribirEventLog("Error al enviar pedido: " & CStr(CodigoRetorno), "")
            If oPedido.MODO_FUNCIONAM = "V" Then
                MsgBox(Strings.error_grabacion_pedido)
            ElseIf oPedido.MODO_FUNCIONAM = "L" Then
                MsgBox(Strings.error_envio_pedido_paso2_1 & ControlChars.Cr & Strings.error_envio_pedido_paso2_2 & ControlChars.Cr & Strings.error_envio_pedido_paso2_3, MsgBoxStyle.OkOnly)
            End If
        End If

        ' Normal exits end with the duplicate-acceptance flag cleared.
        oPedido.CABIN.ACEPTA_DUPLI = ""

    End Function
#End Region

End Class
End Namespace
