' Code-behind for a screen that searches and lists returns, all through the shared ModelLocator
' state. On load it adjusts which columns and filters show, based on the configuration and the
' mode. Double-clicking a returns row builds a clsPedido header from the row's VBELN and the
' current client, loads it through Utilidades, stores it as the current order in ModelLocator and
' asks the DataContext to display it. The warranty pickup request, the return deletion and the
' cancellability check all call Utilidades.AbrirVentanaEspera with a service code, then read the
' error code and message passed to it. A separate handler fills a route tooltip from the routes
' already held in the search results.
Imports System.Windows.Threading
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Clases
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.ClassLibraryAlroza.ClasesAlroza
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Microsoft.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Componentes


Namespace View.PedidosRealizados
Public Class DevolucionesView

    Private Sub DevolucionesView_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' The argument is True only while the grid has no rows. On a first load it is True; coming
        ' back to a view that already lists returns passes False.
        Utilidades.IniciamosDevolucionesListaBusqueda(dtgBuscarPedidos.Items.Count <= 0)

        cmdSolicitarRecogidaDevolucion.ToolTip = Strings.recogida_para_garantia.Replace(":", "")
        Dim bEsClienteOptico As Boolean = ModelLocator.GetInstance().Cliente.TIPO = "2" Or ModelLocator.GetInstance().Cliente.TIPO = "1"

        ' The pickup column is hidden only when FLAG_RECOGIDA equals the empty string; any other
        ' value leaves it visible.
        If ModelLocator.GetInstance().DatosConfig.DETALLES.FLAG_RECOGIDA = "" Then
            columnaRecogida.Visibility = Windows.Visibility.Collapsed
        End If

        ' In ALROZAFFS mode the status filter, the order number filter and the forecast date
        ' column are collapsed; every other mode keeps them.
        If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
            lblEstado.Visibility = Windows.Visibility.Collapsed
            cmbEstado.Visibility = Windows.Visibility.Collapsed
            lblNumPedido.Visibility = Windows.Visibility.Collapsed
            txtNumPedido.Visibility = Windows.Visibility.Collapsed
            ColumnaFechaPrevision.Visibility = Windows.Visibility.Collapsed
        End If

        txtReferencia.Focus()

    End Sub

    ''' <summary>
    ''' The selected row is read as a clsZES_IT_LIST_DEVOL. Double-clicking with nothing selected
    ''' returns without marking the event handled.
    ''' </summary>
    Private Sub dtgBuscarPedidos_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgBuscarPedidos.MouseDoubleClick

        Dim oPedido As New clsZES_IT_LIST_DEVOL

        oPedido = dtgBuscarPedidos.SelectedItem
        If oPedido Is Nothing Then
            Return
        End If

        Dim oPedidoCabecera As New clsPedido

        'obtener material del pedido
        oPedidoCabecera.VBELN = oPedido.VBELN
        ' The client comes from the logged-in client, not from the row, so only VBELN is taken
        ' from the selected return.
        oPedidoCabecera.CLIENTE = ModelLocator.GetInstance().Cliente.CLIENTESAP
        oPedidoCabecera.bVieneDePedido = True

        Utilidades.CargarPedido(oPedidoCabecera)

        ' Storing the loaded order here makes it the order that btnRecogidaGarantia_Click later
        ' reads from ModelLocator.
        ModelLocator.GetInstance().pedido = oPedidoCabecera

        'Si es un pedido desde el sistema del cliente, hay que cargar las marcas de monturas para poder saber cual es la montura
        If oPedidoCabecera.CABFRM.ORIGEN_DATOS = "M" AndAlso Me.DataContext.Model.listaMarcaMonturas.Count = 0 Then
            ' The frame brand list is fetched only while it is empty, so later double-clicks reuse
            ' what is already loaded.
            Utilidades.obtenerMonturas()
        End If
        'tambien hay que cargar la lista de biselados si el origen_datos es igual a C
        If oPedidoCabecera.CABFRM.ORIGEN_DATOS = "C" Then
            ' Same rule as the frame brands: the client bevel list is loaded only once, when its
            ' listFORMAS_CTE is still empty.
            If ModelLocator.GetInstance().listaMisBiselados.listFORMAS_CTE.Count = 0 Then
                Utilidades.obtenerMisBiselados()
            End If

        End If

        ' Called after the reference lists are loaded, so the order is shown with them already
        ' available. The call is late-bound through DataContext.
        Me.DataContext.MostrarPedido(oPedidoCabecera)

        ' Marking the event handled stops the double-click from routing on to parent elements.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Has no Handles clause. The sender's DataContext must convert to clsZLISTPEDIDOS, otherwise
    ''' CType throws an InvalidCastException.
    ''' </summary>
    Private Sub btnEstado_ToolTipOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ToolTipEventArgs)

        Dim itemCasos = CType(sender.DataContext, clsZLISTPEDIDOS)

        ' Routes are matched on an exact comparison of REF_PEDIDO.
        Dim oRutasPedidos As List(Of clsZRUTAPEDIDOS) = (From ruta In ModelLocator.GetInstance().PedidosListaBusqueda.listLISTARUTAPEDIDOS _
                                                        Where ruta.REF_PEDIDO = itemCasos.REF_PEDIDO) _
                                                        .OrderBy(Function(ruta) ruta.LENTE) _
                                                        .ToList()

        ' The route list keeps the LENTE ordering from the query, so two routes with LENTE "D" and
        ' "I" appear D first.
        Dim oViewModelRuta As New ViewModelRutas
        oViewModelRuta.ruta = oRutasPedidos
        oViewModelRuta.FECHA_SRV = itemCasos.FECHA_SRV
        oViewModelRuta.FR_LLEGADA_CTE = itemCasos.FR_LLEGADA_CTE
        ' HR_LLEGADA_CTE goes through CType, so a value that can't convert to DateTime raises an
        ' exception before the tooltip is set up.
        oViewModelRuta.HR_LLEGADA_CTE = CType(itemCasos.HR_LLEGADA_CTE, DateTime)

        ' When no route matches, setting e.Handled cancels the tooltip instead of showing an empty
        ' one.
        If oRutasPedidos IsNot Nothing And oRutasPedidos.Count > 0 Then
            sender.ToolTip.DataContext = oViewModelRuta
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub btnPaperera_ToolTipOpening(ByVal sender As Object, ByVal e As System.Windows.Controls.ToolTipEventArgs)

        sender.ToolTip = "Prova de tooltip"
    End Sub

    Private Sub PressBotonEstado()
        Dim oRutaView As New RutaView
        oRutaView.Visibility = Windows.Visibility.Visible

    End Sub

    Private Sub datepFechaRango_CalendarClosed(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles datepFechaRango.CalendarClosed

    End Sub


    Private Sub datepFechaRango_SelectedDateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles datepFechaRango.SelectedDateChanged

    End Sub

    ''' <summary>
    ''' Fills in CLIENTE, VKORG, VTWEG and SPART on the shared current order only where each is null
    ''' or empty, taking defaults from the client and the sales area. For example, an empty VKORG
    ''' becomes AreaVenta.ORG_VENTA while a VTWEG already set is kept.
    ''' </summary>
    Private Sub btnRecogidaGarantia_Click()
        Dim er As Enumeraciones.eErrores

        Dim oPedido = ModelLocator.GetInstance().pedido
        If String.IsNullOrEmpty(oPedido.CLIENTE) Then
            oPedido.CLIENTE = ModelLocator.GetInstance().Cliente.CLIENTESAP
        End If

        If String.IsNullOrEmpty(oPedido.VKORG) Then
            oPedido.VKORG = ModelLocator.GetInstance().AreaVenta.ORG_VENTA
        End If

        If String.IsNullOrEmpty(oPedido.VTWEG) Then
            oPedido.VTWEG = ModelLocator.GetInstance().AreaVenta.CANAL_DIST
        End If

        If String.IsNullOrEmpty(oPedido.SPART) Then
            oPedido.SPART = ModelLocator.GetInstance().AreaVenta.SECTOR
        End If

        Dim Mensaje As String = ""

        Utilidades.AbrirVentanaEspera(eServicios.ePedidosSolicitarRecogida, Strings.ventana_espera_esperar, er, Mensaje, Nothing, Nothing, Nothing, Nothing, "", Nothing, _
                                      Nothing, Nothing, "", "", "", Nothing, "", "", "", Nothing, _
                                      Nothing, False, Nothing, "", "", "", "G", "", Nothing, Nothing, _
                                      "I", Nothing)


        ' The service message is shown whatever error code came back; er is not checked.
        MsgBox(Mensaje)

    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms with the right-hand button and the delete service
    ''' reports er = 0. Any other path returns False and leaves the list unchanged.
    ''' </summary>
    Private Function BorrarDevolucion() As Boolean
        Dim oPedido As New clsZES_IT_LIST_DEVOL

        oPedido = dtgBuscarPedidos.SelectedItem
        Dim bRes As Boolean = False

        Dim oMsgBox As New PopUpMsgBoxGeneral2

        Dim bSiquiero As Boolean = False
        Dim oPopUpNotas As New PopUpMsgBoxGeneral2
        Dim sTextoBoton As String = ""


        With oPopUpNotas
            .btnIzqdo.Visibility = Windows.Visibility.Collapsed
            .btnCentral.Content = Strings.cancelar
            .btnDcho.Content = Strings.aceptar
            .stcLink.Visibility = Windows.Visibility.Collapsed
            sTextoBoton = Strings.pregunta_borrar_devolucion
            ' The confirmation text puts OFEDEV in place of {0} and VBELN in place of {1}.
            sTextoBoton = sTextoBoton.Replace("{0}", oPedido.OFEDEV)
            sTextoBoton = sTextoBoton.Replace("{1}", oPedido.VBELN)
            .txtTextoMsgBox.Text = sTextoBoton
            .ShowDialog()

            ' "D" is the right-hand button, labelled aceptar. Choosing the central cancel button
            ' or closing the dialog leaves bSiquiero False.
            If .sBotonSeleccionado = "D" Then
                bSiquiero = True
            End If
            .Close()
        End With

        If Not bSiquiero Then
            Return bRes
        End If

        oPopUpNotas = Nothing
        oMsgBox = Nothing


        Dim er As Integer
        Dim Mensaje As String = ""

        ' Only the client's CLIENTESAP and the row's OFEDEV identify the return sent to the delete
        ' service.
        Utilidades.AbrirVentanaEspera(eServicios.eDevolucionesBorrar, Strings.ventana_espera_esperar, er, Mensaje, Nothing, Nothing, Nothing, Nothing, "", Nothing, _
                                      Nothing, Nothing, ModelLocator.GetInstance().Cliente.CLIENTESAP, "", "", Nothing, "", "", "", Nothing, _
                                      Nothing, False, Nothing, "", "", "", oPedido.OFEDEV, "", Nothing, Nothing, _
                                      Nothing, Nothing)

        oMsgBox = New PopUpMsgBoxGeneral2()

        With oMsgBox
            ' A non-zero er shows the service message and keeps the row, so bRes stays False.
            If er <> 0 Then
                .btnDcho.Visibility = Windows.Visibility.Collapsed
                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Content = Strings.aceptar
                .txtTextoMsgBox.Text = Mensaje
                .ShowDialog()
                .Close()
                oMsgBox = Nothing
            Else
                .btnDcho.Visibility = Windows.Visibility.Collapsed
                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Content = Strings.aceptar
                .txtTextoMsgBox.Text = Strings.aviso_devolucion_anulada
                .ShowDialog()
                .Close()
                oMsgBox = Nothing
                ' The same row object is removed from the shared list and the grid is refreshed,
                ' so the return disappears without a new search.
                ModelLocator.GetInstance().DevolucionesListaBusqueda.listDEVOLUCIONES.Remove(oPedido)
                dtgBuscarPedidos.Items.Refresh()
                bRes = True
            End If
        End With

        Return bRes
    End Function

    ''' <summary>
    ''' er is preset to enumERROR, so unless the call sets it to enumOK the result is False. On
    ''' success it returns the BORRABLE value read from the same order object after the call.
    ''' </summary>
    Private Function bMiraSiBorrable(ByVal oPedido As clsPedido) As Boolean
        Dim bRes As Boolean = False

        Dim er As Enumeraciones.eErrores
        Dim Mensaje As String = ""

        Dim sTexto As String = ""
        sTexto = Strings.ventana_espera_consulta_anulable
        ' With no VBELN the {0} placeholder is dropped and Trim clears any spaces left at either
        ' end of the wait text.
        If String.IsNullOrEmpty(oPedido.VBELN) Then
            sTexto = sTexto.Replace("{0}", "")
            sTexto = sTexto.Trim
        Else
            sTexto = sTexto.Replace("{0}", oPedido.VBELN)
        End If

        er = Enumeraciones.eErrores.enumERROR

        Utilidades.AbrirVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, sTexto, er, Mensaje, Nothing, Nothing, Nothing, Nothing, "", Nothing, _
                                      Nothing, oPedido, "", "", "", Nothing, "", "", "", Nothing, _
                                      Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, _
                                      Nothing, Nothing)

        If er = Enumeraciones.eErrores.enumOK Then
            bRes = oPedido.BORRABLE
        End If


        Return bRes
    End Function
End Class
End Namespace
