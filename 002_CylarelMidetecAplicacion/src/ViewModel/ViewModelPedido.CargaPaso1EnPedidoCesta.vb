' Shows an order's return messages and then sends the order, either through the send dialog or, in
' ALROZAFFS mode, directly with the service plus a work-order file. CargaPaso1EnPedidoCesta reads
' each entry of oPedido.listTRETURN first. From those entries it sets popups, message flags, the
' duplicate-acceptance flag and whether the colour warning was left unaccepted. It then builds a
' ViewModelEnviarPedido from that state and shows the send dialog, or calls ServicioPedidos and
' the Spyca web service. Basket entries, recipes and pickup requests are updated only after a
' confirmed dialog.
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.SpycaWS
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.DAO
Imports System.Windows
Imports System.Windows.Media

Namespace ViewModel
    Partial Public Class ViewModelPedido
        Inherits ViewModelBase

        ''' <summary>
        ''' Tracer readings handed unchanged to the send view model as LecturasTrazador. Nothing in
        ''' this method assigns the field, so the dialog gets whatever the class stored earlier.
        ''' </summary>
        Private _lecturasTrazador As List(Of clsLecturasTrazador)

#Region "Carga paso1 pedido en cesta"

        ''' <summary>
        ''' Runs the order system's return messages for a prepared order, then either opens the send
        ''' dialog or, in ALROZAFFS mode, places the order and saves a work-order file. The early
        ''' exits on an error return, on rejected heights or on a failed ALROZAFFS send return False.
        ''' </summary>
        Public Function CargaPaso1EnPedidoCesta(ByVal oPedido As clsPedido) As Boolean
            ' ACEPTA_DUPLI is cleared on entry and again just before the final return. It is set
            ' to "X" only by a duplicate-order warning (562), so the flag lasts only while the
            ' send dialog is open. The early Return False paths skip the final reset.
            oPedido.CABIN.ACEPTA_DUPLI = ""
            Dim sError As String = ""
            Dim bResultado As Boolean = False
            Dim error_ As Enumeraciones.eErrores = Enumeraciones.eErrores.enumOK
            If error_ = Enumeraciones.eErrores.enumOK Then
                ' The send view is created before the return messages are read because several
                ' branches change its controls (validate button, warning labels, date fields)
                ' before it is shown.
                Dim v As View.Pedido.EnviarPedido.EnviarPedidoView = New View.Pedido.EnviarPedido.EnviarPedidoView
                ' This is the same mounting test used after confirmation to offer a pickup. Here
                ' it only sets the tooltip on the validate button.
                If oPedido.CABIN.MONTAJE = "X" And oPedido.CABFRM.ORIGEN_DATOS <> "G" Then
                    v.BotonValidar.ToolTip = "Debes aceptar las Condiciones de Montaje"
                End If

                ' This resets the flag on this view model's own pedido. The 539 and 341 branches
                ' below set the paso1 flags on oPedido instead.
                pedido.paso1_bMuestraBotonAceptar = False
                Dim bSeHaNoConformadoConElColor As Boolean = False
                Dim sMensajeValidacionAlternativa As String = ""
                ' Returns are handled in list order. A later 539 or 341 entry overwrites
                ' paso1_sMensajeAMostrar because those branches assign it with "=", while other
                ' messages accumulate in sMensajeValidacionAlternativa.
                If oPedido.listTRETURN IsNot Nothing AndAlso oPedido.listTRETURN.Count > 0 Then

                    'Miramos que no haya errores. 
                    For Each retur As Estructuras.clsBAPIRET1 In oPedido.listTRETURN
                        ' Any "E" entry stops everything. The user is warned, and an eye for which
                        ' bMiraSiMaximaAPartirJerga returns True has its DIAMETRO set to "OK". The
                        ' method returns False without showing the send view or reaching the final
                        ' reset.
                        If retur.TYPE = "E" Then
                            System.Windows.MessageBox.Show(Resources.Strings.pedido_con_errores, Resources.Strings.advertencia, MessageBoxButton.OK, MessageBoxImage.Warning)
                            If bMiraSiMaximaAPartirJerga("D") Then oPedido.ojoInDerecho.DIAMETRO = "OK"
                            If bMiraSiMaximaAPartirJerga("I") Then oPedido.ojoInIzquierdo.DIAMETRO = "OK"
                            Return False
                        ElseIf retur.TYPE = "I" And retur.ID = "ZR" And retur.NUMBER = 539 Then
                            'Error en una alternativa mostramos que han elegido el cliente en lugar de esta, pero si no les hace ilusión le mostramos este mensaje tb
                            oPedido.paso1_sMensajeAMostrar = Resources.Strings.aviso_alternativa_producto
                            oPedido.paso1_sMensajeAMostrar &= vbCr
                            oPedido.paso1_sMensajeAMostrar &= retur.MESSAGE
                            oPedido.paso1_bMuestraMensaje = True
                            oPedido.paso1_bMuestraBotonAceptar = True
                            v.BotonValidar.IsEnabled = False 'Esto lo ponemos pq es donde comprueba el combo pq esté elegido
                        ElseIf retur.TYPE = "I" And retur.ID = "ZR" And retur.NUMBER = 341 Then
                            ' ZI PLANO
                            oPedido.paso1_sMensajeAMostrar = Resources.Strings.aviso_falta_montura
                            oPedido.paso1_sMensajeAMostrar &= vbCr
                            oPedido.paso1_bMuestraBotonAceptar = False
                            oPedido.paso1_bMuestraMensaje = True
                            v.BotonValidar.IsEnabled = False
                        ElseIf retur.TYPE = "W" And retur.ID = "ZR" And retur.NUMBER = 552 Then
                            ' Colour-guarantee warning. The colour notice is shown and the arrival
                            ' and departure fields are hidden. The flag starts True, so it stays
                            ' True unless the user confirms conformity in the popup.
                            v.Paso1.lblTituloAvisoColor.Visibility = Visibility.Visible
                            v.Paso1.txtAvisoColor.Visibility = Visibility.Visible
                            v.Paso1.txtFechaLlegada.Visibility = Visibility.Hidden
                            v.Paso1.txtHoraLlegada.Visibility = Visibility.Hidden
                            v.Paso1.txtFechaSalida.Visibility = Visibility.Hidden
                            v.Paso1.txtHoraSalida.Visibility = Visibility.Hidden
                            bSeHaNoConformadoConElColor = True

                            Dim popUp As New View.Comun.PopUpMsgBoxRepColor
                            popUp.Width = 500
                            popUp.btnDcho.Visibility = Visibility.Hidden
                            popUp.btnIzqdo.Visibility = Visibility.Hidden
                            popUp.btnCentral.Content = Resources.Strings.aceptar
                            popUp.rdbConforme.IsChecked = True
                            Try
                                ' The popup's owner ends up as the last visible window in
                                ' Application.Current.Windows, because the loop keeps going after
                                ' a match. Errors while choosing an owner are ignored and the
                                ' popup is still shown.
                                For Each elWindow As Object In System.Windows.Application.Current.Windows
                                    If elWindow.isvisible Then
                                        popUp.Owner = elWindow
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                            popUp.ShowDialog()
                            ' The suffix is always removed first and added back only on
                            ' conformity. OBSERV therefore carries at most one " ()SIN GARANTÍA DE
                            ' COLOR" marker, even after several runs.
                            oPedido.CABIN.OBSERV = oPedido.CABIN.OBSERV.Replace(" ()SIN GARANTÍA DE COLOR", "")
                            If popUp.rdbConforme.IsChecked Then
                                v.Paso1.lblTituloAvisoColor.Visibility = Visibility.Hidden
                                v.Paso1.txtAvisoColor.Visibility = Visibility.Hidden
                                ' With conformity the warning labels are hidden again and the flag
                                ' returns to False, so the dialog opens in the normal mode instead
                                ' of "COLOR".
                                oPedido.CABIN.OBSERV = oPedido.CABIN.OBSERV.Replace(" ()SIN GARANTÍA DE COLOR", "") & " ()SIN GARANTÍA DE COLOR"
                                bSeHaNoConformadoConElColor = False
                                Try
                                    ' This looks for the entry that matches on CODE, ID and
                                    ' MESSAGE and blanks its NUMBER, ID and MESSAGE. The current
                                    ' entry matches itself, so the scan stops at or before its own
                                    ' position. Only the item's properties change, so the
                                    ' surrounding For Each keeps running.
                                    For i = 0 To oPedido.listTRETURN.Count
                                        If oPedido.listTRETURN(i).CODE = retur.CODE And oPedido.listTRETURN(i).ID = retur.ID And oPedido.listTRETURN(i).MESSAGE = retur.MESSAGE Then
                                            oPedido.listTRETURN(i).NUMBER = 0
                                            oPedido.listTRETURN(i).ID = ""
                                            oPedido.listTRETURN(i).MESSAGE = ""
                                            Exit For
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            ElseIf popUp.rdbNoConforme.IsChecked Then
                                ' When the user does not conform, the warning fields stay visible
                                ' and the dialog later opens with MODO_FUNCIONAM "COLOR".
                                bSeHaNoConformadoConElColor = True
                            End If
                            popUp = Nothing

                        ElseIf retur.TYPE = "W" And retur.ID = "ZR" And retur.NUMBER = 578 Then
                            'error de diferentes alturas en dos cristales.
                            'vamos a sacar un mensaje y si pulsan en el botón de si le vamos a devolver a la pantalla de lectura de oferta pidiéndoles que si quieren cambiar una de las alturas por la de la otra.

                            Dim pupup As New View.Comun.PopUpMsgBoxGeneral
                            ' In the heights popup, Accept is the left button ("I"). Cancel, or
                            ' closing the popup any other way, leaves a different value and ends
                            ' the method with False.
                            pupup.btnDcho.Visibility = Visibility.Hidden
                            pupup.btnIzqdo.Content = Resources.Strings.aceptar
                            pupup.btnCentral.Content = Resources.Strings.cancelar
                            pupup.txtTextoMsgBox.Text = Resources.Strings.aviso_diferentes_alturas
                            pupup.ShowDialog()
                            ' When the user does not accept, the diameter markings are applied as
                            ' in the error case before returning False.
                            If pupup.sBotonSeleccionado <> "I" Then
                                'Cerrar la pantalla de envío pedido
                                If bMiraSiMaximaAPartirJerga("D") Then oPedido.ojoInDerecho.DIAMETRO = "OK"
                                If bMiraSiMaximaAPartirJerga("I") Then oPedido.ojoInIzquierdo.DIAMETRO = "OK"
                                pupup = Nothing
                                Return False
                            End If
                            pupup = Nothing

                        ElseIf retur.TYPE = "W" And retur.ID = "ZR" And retur.NUMBER = 562 Then
                            ' Duplicate-order warnings are ignored for orders that come from a
                            ' recipe. Otherwise the duplicate is flagged as accepted and the error
                            ' box is shown.
                            If Not oPedido.bVieneDeReceta Then
                                Dim sMensajeDuplicado As String = Resources.Strings.mensaje_pedido_duplicado
                                Dim separator = " ; "
                                Dim mens As String
                                Dim sDataSplit As Array
                                sDataSplit = separator.Split(";")
                                ' mens is the part of MESSAGE_V3 before the first ";". For
                                ' example, "A1;B2" gives "A1", and a value with no ";" is used
                                ' whole.
                                sDataSplit = retur.MESSAGE_V3.Split(";")

                                mens = ""
                                If sDataSplit.Length > 0 Then
                                    mens = sDataSplit(0)
                                End If

                                ' The template uses {0} for mens and {1} for the word for order or
                                ' recipe. {2} is MESSAGE_V2, except for an order whose V2 starts
                                ' with "P", which shows "PA". For example, V1 "P" with V2 "P77"
                                ' gives {2} = "PA".
                                If retur.MESSAGE_V1 = "P" And Not Left(retur.MESSAGE_V2, 1) = "P" Then
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{1}", Resources.Strings.pedido)
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{2}", retur.MESSAGE_V2)
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{0}", mens)
                                    sMensajeValidacionAlternativa &= sMensajeDuplicado & vbCr
                                    sMensajeValidacionAlternativa &= "-----------------------------------" & vbCr

                                ElseIf retur.MESSAGE_V1 = "P" And Left(retur.MESSAGE_V2, 1) = "P" Then
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{1}", Resources.Strings.pedido)
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{2}", "PA")
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{0}", mens)
                                    sMensajeValidacionAlternativa &= sMensajeDuplicado & vbCr
                                    sMensajeValidacionAlternativa &= "-----------------------------------" & vbCr
                                ElseIf retur.MESSAGE_V1 = "R" Then
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{1}", Resources.Strings.receta)
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{2}", retur.MESSAGE_V2)
                                    sMensajeDuplicado = sMensajeDuplicado.Replace("{0}", mens)
                                    sMensajeValidacionAlternativa &= sMensajeDuplicado & vbCr
                                    sMensajeValidacionAlternativa &= "-----------------------------------" & vbCr
                                End If
                                v.Paso1.txtAvisoErrores.Visibility = Visibility.Visible
                                oPedido.CABIN.ACEPTA_DUPLI = "X"
                            End If
                        Else
                            ' Any return not matched above is shown as plain text in the error
                            ' box, one line per message.
                            sMensajeValidacionAlternativa &= retur.MESSAGE & vbCr
                            v.Paso1.txtAvisoErrores.Visibility = Visibility.Visible
                        End If
                    Next
                    ' The collected text is appended after a carriage return to whatever
                    ' txtAvisoErrores already holds. This happens even when nothing was collected.
                    v.Paso1.txtAvisoErrores.Text &= vbCr & sMensajeValidacionAlternativa
                End If
                ' ALROZAFFS mode skips the send dialog, places the order and writes a work-order
                ' file instead.
                If Not Model.Mode = "ALROZAFFS" Then
                    ' Each eye is checked against stock using its own lens type. sTipoLente is
                    ' reused and overwritten for the left eye at 181.
                    Dim sTipoLente As String = OfertaDAO.getTipoLente(oPedido.ojoInDerecho.JER_EDI_INET)
                    Dim esDer As Boolean = False
                    esDer = OfertaDAO.MiraSiEsDeStock(oPedido.ojoInDerecho.JER_EDI_INET, sTipoLente, oPedido.ojoInDerecho.CILINDRO_CON_SIGNO, oPedido.ojoInDerecho.ESFERA_CON_SIGNO, oPedido.ojoInDerecho.SIGNO_ESF)

                    sTipoLente = OfertaDAO.getTipoLente(oPedido.ojoInIzquierdo.JER_EDI_INET)
                    Dim esIz As Boolean = False
                    esIz = OfertaDAO.MiraSiEsDeStock(oPedido.ojoInIzquierdo.JER_EDI_INET, sTipoLente, oPedido.ojoInIzquierdo.CILINDRO_CON_SIGNO, oPedido.ojoInIzquierdo.ESFERA_CON_SIGNO, oPedido.ojoInIzquierdo.SIGNO_ESF)

                    ' Date, time and centre fields turn red when the ordering centre's name,
                    ' upper-cased, lacks "STOCK" and either eye is stock-only or a stock lens.
                    ' VB's And/Or evaluate every operand.
                    If Not oPedido.CABOUT.CENTRO_PED.ToUpper.Contains("STOCK") And (oPedido.ojoInDerecho.SOLO_STOCK = "X" Or oPedido.ojoInIzquierdo.SOLO_STOCK = "X" _
                        Or esDer Or esIz) Then

                        v.Paso1.txtFechaSalida.Foreground = New System.Windows.Media.SolidColorBrush(System.Windows.Media.Colors.Red)
                        v.Paso1.txtHoraSalida.Foreground = New SolidColorBrush(Colors.Red)
                        v.Paso1.txtCentroPedido.Foreground = New SolidColorBrush(Colors.Red)
                        v.Paso1.txtFechaLlegada.Foreground = New SolidColorBrush(Colors.Red)
                        v.Paso1.txtHoraLlegada.Foreground = New SolidColorBrush(Colors.Red)

                    End If

                    LogAlroza.EscribirEventLog("Hora de inicio envio a SAP paso1 (ref:'" & oPedido.CABIN.REF_CLIENT & "'): " & Now.ToString, "EnviarPedido")
                    Dim EnviarPedidoView_ViewModel As New ViewModelEnviarPedido
                    ' The dialog mode defaults to "L", becomes "COLOR" when the colour warning was
                    ' not accepted, and becomes "A" whenever the order's own mode is "A". For
                    ' example, colour refused plus order mode "A" gives "A".
                    EnviarPedidoView_ViewModel.MODO_FUNCIONAM = "L"
                    If bSeHaNoConformadoConElColor Then
                        EnviarPedidoView_ViewModel.MODO_FUNCIONAM = "COLOR"
                    End If
                    If oPedido.MODO_FUNCIONAM = "A" Then
                        EnviarPedidoView_ViewModel.MODO_FUNCIONAM = "A"
                    End If
                    EnviarPedidoView_ViewModel.pedido = oPedido
                    EnviarPedidoView_ViewModel.LecturasTrazador = _lecturasTrazador
                    v.DataContext = EnviarPedidoView_ViewModel
                    v.Owner = ParentWindow
                    'rellenar nuevos Campos
                    rellenaNuevosCampos(v, EnviarPedidoView_ViewModel.pedido)

                    ' ShowDialog returns a nullable Boolean, kept here as Object. Only a True
                    ' result, and only together with Model.bBorrarPedido, counts as confirmation.
                    ' False or Nothing takes the cancel branch.
                    Dim bConfirmarPedidoParaEnviar As Object = v.ShowDialog()
                    LogAlroza.EscribirEventLog("Hora fin envio a SAP paso1,2 (ref:'" & oPedido.CABIN.REF_CLIENT & "'): " & Now.ToString, "EnviarPedido")

                    ' For basket orders, oPedido is replaced by the view model's pedido, which the
                    ' dialog may have changed. Every basket entry with the same TOKEN gets that
                    ' order and is marked as having step 2 calculated. All later steps use the
                    ' replaced order.
                    If oPedido.bVieneDeCesta Then
                        'Montamos el objeto pedido de la cesta
                        oPedido = EnviarPedidoView_ViewModel.pedido
                        For Each pedidoCesta As clsPedidoEnCesta In Model.listaPedidosCesta
                            If pedidoCesta.TOKEN = oPedido.TOKEN Then
                                pedidoCesta.pedido = oPedido
                                pedidoCesta.bPaso2Calculado = True
                            End If
                        Next
                    End If

                    If bConfirmarPedidoParaEnviar = True And Model.bBorrarPedido Then
                        'el cliente ha decidido confirmar el pedido. Quiere decir que hemos llegado al final del este proceso de envio de pedido. Borramos receta si procede y mandamos. 

                        LogAlroza.EscribirEventLog("Fin envío`pedido a SAP (ref:'" & oPedido.CABIN.REF_CLIENT & "') (Confirmado): " & Now.ToString, "EnviarPedido")
                        bResultado = True
                        ' A confirmed order that came from a recipe deletes the recipe and reloads
                        ' the recipe search through a new ViewModelRecetas. A RECETA that is blank
                        ' after trimming skips both steps.
                        If Not String.IsNullOrEmpty(oPedido.RECETA.Trim) Then
                            ' borrar receta
                            BorrarReceta()
                            Dim pVM As New ViewModelRecetas

                            pVM.fBuscarRecetas()
                        End If

                        oPedido.MODO_FUNCIONAM = ""
                        If oPedido.CABIN.MONTAJE = "X" And oPedido.CABFRM.ORIGEN_DATOS <> "G" Then

                            ' A pickup can be requested here only when the configuration's
                            ' FLAG_RECOGIDA is "X". Otherwise the user just gets a message telling
                            ' them to call to arrange it.
                            If Model.DatosConfig.DETALLES.FLAG_RECOGIDA = "X" Then
                                Dim oPopUp As New View.Comun.PopUpMsgBoxGeneral
                                oPopUp.txtTextoMsgBox.Text = Resources.Strings.desea_recogida
                                oPopUp.btnCentral.Visibility = Visibility.Hidden
                                oPopUp.btnIzqdo.Visibility = Visibility.Visible
                                oPopUp.btnIzqdo.Content = "SI"
                                oPopUp.btnDcho.Visibility = Visibility.Visible
                                oPopUp.btnDcho.Content = "NO"

                                oPopUp.ShowDialog()
                                Select Case oPopUp.sBotonSeleccionado
                                    Case "I"
                                        'REALIZAR PETICION RECOGIDA
                                        error_ = Enumeraciones.eErrores.enumERROR
                                        sError = ""
                                        Utilidades.AbrirVentanaEspera(eServicios.ePedidosSolicitarRecogida, Resources.Strings.ventana_espera_esperar, error_, sError, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "M", "", Nothing, Nothing, "I", Nothing)
                                        If error_ = Enumeraciones.eErrores.enumOK Then
                                            MsgBox("Recogida Montaje:" & vbCr & sError & vbCr & vbCr & "Recuerde escribir en el exterior del paquete la palabra ""MONTAJE""")
                                        Else
                                            MsgBox("Recogida Montaje:" & vbCr & sError)
                                        End If
                                    Case Else
                                        '    no hacemos nada
                                End Select
                            Else
                                Dim pupup As New View.Comun.PopUpMsgBoxGeneral
                                pupup.txtTextoMsgBox.Text = Resources.Strings.aviso_si_quiere_recogida_llamar_ATC
                                pupup.btnCentral.Visibility = Visibility.Visible
                                pupup.btnIzqdo.Visibility = Visibility.Hidden
                                pupup.btnCentral.Content = Resources.Strings.aceptar
                                pupup.btnDcho.Visibility = Visibility.Hidden

                                pupup.ShowDialog()
                            End If
                        End If
                        ' After a second-recipe step, the sequential order number and the original
                        ' reference are reset so that the next order starts fresh.
                        If Model.PasoSegundaReceta = "1" Then
                            Model.iNumeroPedidoSecuencial = 0
                            Model.Ref_Original = ""

                        End If
                    Else
                        If oPedido.PRECALIBRADO = "F" Then

                        End If
                        ' A cancelled or unconfirmed dialog only logs the cancellation and clears
                        ' the order's mode. bResultado stays False.
                        LogAlroza.EscribirEventLog("Fin envío pedido a SAP (ref:'" & oPedido.CABIN.REF_CLIENT & "') (Cancelado): " & Now.ToString, "EnviarPedido")
                        oPedido.MODO_FUNCIONAM = ""
                        If Not String.IsNullOrEmpty(oPedido.RECETA.Trim) Then
                        End If
                    End If
                Else
                    ' ALROZAFFS has no send window: the order is placed here (mode "L") and the work
                    ' ticket is asked for and named under the number the lab gives it.
                    oPedido.MODO_FUNCIONAM = "L"
                    ' An empty VBELN is treated as a failed send, even when the service returned
                    ' OK, because the order number is needed to name the work-order file.
                    If Servicios.ServicioPedidos.EnviarPedido(oPedido) <> Enumeraciones.eErrores.enumOK OrElse String.IsNullOrEmpty(oPedido.VBELN) Then
                        MsgBox(Resources.Strings.error_envio_pedido_paso2_1 & vbCr & Resources.Strings.error_envio_pedido_paso2_2 & vbCr & Resources.Strings.error_envio_pedido_paso2_3)
                        Return False
                    End If
                    Dim bErrorOT As Boolean = False
                    Dim sErrorOT As String = ""
                    Try
                        Dim sNumPedido As String = oPedido.VBELN
                        Dim ws As New SpycaWS.SpycaWS
                        Dim sUrl As String = ""
                        Try
                            sUrl = System.Configuration.ConfigurationManager.AppSettings("URLWebServiceSpyca")
                            ws.Url = sUrl
                            Dim sRespuesta As String = ""
                            Dim sMensajeLogin As String = ""
                            ' The login message is returned through sMensajeLogin, but only the
                            ' returned value decides whether the work order is fetched.
                            sRespuesta = ws.SpycaUsrLogin("<SPYCA_USER>", "<SPYCA_PASSWORD>", sMensajeLogin)
                            ' The work order is fetched and saved only when login answers exactly
                            ' "OK". Any exception inside is reported to the user.
                            If sRespuesta = "OK" Then
                                Dim sOT As String = ""
                                sOT = ws.SpycaOMA_GetOMAOT("<SPYCA_USER>", sNumPedido, 0, "*", "101", Nothing, Nothing)
                                Dim sId As String = ""
                                ' The file name is a 17-digit timestamp followed by the order
                                ' number, so repeated sends of one order never overwrite each
                                ' other. For example, order 12345 gives "<timestamp>12345.lms"
                                ' under sRutaPrintingOT.
                                sId = Format(Now, "yyyyMMddHHmmssfff")
                                ' The work order text is written as UTF-8. A missing folder or a
                                ' write error is caught below and reported through sErrorOT.
                                System.IO.File.WriteAllText(Model.sRutaPrintingOT & "\" & sId & sNumPedido & ".lms", sOT, System.Text.Encoding.UTF8)
                            End If
                        Catch ex As Exception
                            sUrl = ""
                            bErrorOT = True
                            sErrorOT = ex.Message
                        End Try
                    Catch ex As Exception
                        bErrorOT = True
                        sErrorOT = ex.Message
                    End Try
                    ' The screen reload runs whether or not the file was written. The success
                    ' message is shown only when no exception was raised.
                    ViewModelBase.Mediator.NotifyColleagues(Of Integer)("RecargaPantallaPedido", 0)
                    ' A work-order error is reported, but the order has already been placed, and
                    ' the method returns False even though VBELN is set.
                    If bErrorOT Then
                        MsgBox(sErrorOT)
                    Else
                        MsgBox("Order successfuly sent: " & vbCr & oPedido.VBELN)
                        bResultado = True
                    End If
                End If
                ' The client's voucher list is reloaded after both send paths, with errors
                ' ignored. The early Return False exits skip it.
                Try
                    Utilidades.BuscaListaBonosCLi()
                Catch ex As Exception

                End Try
            Else
                ' For mode "V" this shows the save error and for mode "L" the send error. Any
                ' other mode is only logged.
                LogAlroza.EscribirEventLog("Error al enviar pedido: " & error_, "")
                If oPedido.MODO_FUNCIONAM = "V" Then
                    MsgBox(Resources.Strings.error_grabacion_pedido)
                ElseIf oPedido.MODO_FUNCIONAM = "L" Then
                    MsgBox(Resources.Strings.error_envio_pedido_paso2_1 & vbCr & Resources.Strings.error_envio_pedido_paso2_2 & vbCr & Resources.Strings.error_envio_pedido_paso2_3)
                End If
            End If
            ' ACEPTA_DUPLI is cleared here so the duplicate acceptance cannot carry over to a
            ' later send of the same order.
            oPedido.CABIN.ACEPTA_DUPLI = ""
            Return bResultado
        End Function
#End Region
    End Class
End Namespace
