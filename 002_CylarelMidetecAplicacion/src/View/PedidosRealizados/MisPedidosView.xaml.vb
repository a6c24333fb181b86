' Code-behind for a WPF view that lists the user's orders in the dtgBuscarPedidos grid and acts on
' the selected row or the checked rows. On load it sets labels and shows or hides filters and
' columns from the client type, the application mode and a checkbox. It also clears the return
' flag of orders already in the return cart. A double-click loads the full order, fetches any
' missing frame or bevel catalogs and hands the order to the DataContext for display. Deleting,
' return requests and carrier tracking read the selected or checked rows and call services through
' Utilidades.AbrirVentanaEspera, with pop-up dialogs around each step. All of this shares state
' through the ModelLocator singleton: client, configuration, search results and return cart.
Imports System.Windows
Imports System.Windows.Media
Imports Cylarel.Midetec.ClassLibraryAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.BD.BDLogOnOff
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Utilidades
Imports Cylarel.Midetec.Aplicacion.Resources
Imports Cylarel.Midetec.Aplicacion.BD

Namespace View.PedidosRealizados

Partial Public Class MisPedidosView


#Region "MisMetodos"

    ''' <summary>
    ''' Chooses between the requester and recipient columns from the "orders for me" checkbox. The
    ''' same switch is repeated in the Loaded handler, so the two must be kept alike. IsChecked is a
    ''' nullable Boolean, and an unset value takes the Else branch here.
    ''' </summary>
    Private Sub BuscaPedidosDesdeXAML()

        ' MODIFICACIONES 12/02/2015
        If (cbxPedidosParaMi.IsChecked) Then
            columnaDestinatario.Visibility = Windows.Visibility.Collapsed
            columnaSolicitante.Visibility = Windows.Visibility.Visible
        Else
            columnaSolicitante.Visibility = Windows.Visibility.Collapsed
            columnaDestinatario.Visibility = Windows.Visibility.Visible
        End If
        ' FIN MODIFICACIONES 12/02/2015

    End Sub

    ''' <summary>
    ''' Does nothing on an empty grid. Any exception raised while building or showing the return
    ''' dialog is swallowed, so the user gets no message.
    ''' </summary>
    Private Sub SolicitarDevolucionDesdeXAML()

        Try

            If dtgBuscarPedidos.Items.Count = 0 Then

                Return

            End If

            AbrirDevolucionPedido()

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' The flag passed to IniciamosPedidosListaBusqueda is True only when the grid has no rows at
    ''' the moment the view loads.
    ''' </summary>
    Private Sub MisPedidosView_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

        ' Seteamos flag para informar si lista de pedidos viene del FO_STOCK
        Utilidades.IniciamosPedidosListaBusqueda(dtgBuscarPedidos.Items.Count <= 0)

        ' For client type "2" the recipient filter is labelled as client, and for every other type
        ' as recipient.
        If ModelLocator.GetInstance().Cliente.TIPO = "2" Then
            lblDestinatario.Text = Strings.cliente
        Else
            lblDestinatario.Text = Strings.destinatario
        End If

        '-----------------"papelera"
        ' SI AREA_VENTAS=OPTICOS => clientes tipo 2 y 1 => no pueden anular => inhabilitamos columna
        If ModelLocator.GetInstance().Cliente.TIPO = "2" Or ModelLocator.GetInstance().Cliente.TIPO = "1" Then
            ' Types 1 and 2 only lose the trash column. ColumnaDevolucion is made visible only in
            ' the Else branch, so for these types it keeps whatever visibility the XAML gives it.
            ColumnaPapelera.Visibility = Windows.Visibility.Hidden
        Else   ' Resto de clientes, tipo 0 (usuarios) => si se puede anular
            ColumnaDevolucion.Visibility = Windows.Visibility.Visible

            If ModelLocator.GetInstance().DatosConfig.FLAG_NODEV = "" Then

            ElseIf ModelLocator.GetInstance().DatosConfig.FLAG_NODEV = "X" Then

            End If
            ' Con botón de devolución no hace falta botón para borrar (anular pedidos y encargos)
        End If
        '---------------"papelera"

        ' En consulta desde FO_STOCK esconde criterios búsqueda, ya que sólo trae los pedidos seleccionados
        If ModelLocator.GetInstance().Mode = "ALROZAFFS" Then
            ' In this mode the filters and forecast date columns are only hidden here. Nothing in
            ' this view shows them again.
            lblEstado.Visibility = Windows.Visibility.Collapsed
            cmbEstado.Visibility = Windows.Visibility.Collapsed

            lblNumPedido.Visibility = Windows.Visibility.Collapsed
            txtNumPedido.Visibility = Windows.Visibility.Collapsed

            lblDestinatario.Visibility = Windows.Visibility.Collapsed
            cmbDestinatario.Visibility = Windows.Visibility.Collapsed

            ColumnaFechaNuevaPrevision.Visibility = Windows.Visibility.Collapsed
            ColumnaFechaPrevision.Visibility = Windows.Visibility.Collapsed

        End If

        ' MODIFICACIONES 12/02/2015
        If (cbxPedidosParaMi.IsChecked) Then
            columnaDestinatario.Visibility = Windows.Visibility.Collapsed
            columnaSolicitante.Visibility = Windows.Visibility.Visible
        Else
            columnaSolicitante.Visibility = Windows.Visibility.Collapsed
            columnaDestinatario.Visibility = Windows.Visibility.Visible
        End If
        ' FIN MODIFICACIONES 12/02/2015

        ' Creamos la lista de zlistpedidos con el campo DEVOL_POSIBLE='' en lugar de X
        For Each changetype As clsZLISTPEDIDOS In ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS

            ' Only entries currently marked "X" (return possible) are checked against the cart.
            ' Others are left untouched.
            If changetype.DEVOL_POSIBLE <> "X" Then

                Continue For

            End If

            ' An order whose number matches a VBELN in the return cart gets DEVOL_POSIBLE cleared
            ' in the shared list. AbrirDevolucionPedido requires a non-empty DEVOL_POSIBLE, so
            ' that order cannot be chosen again. For example, order 123 marked "X" with cart item
            ' VBELN 123 becomes "".
            Dim codVBELN As String = changetype.PEDIDO

            For Each item In ModelLocator.GetInstance().listaDevolucionesCesta

                If codVBELN = item.VBELN Then

                    changetype.DEVOL_POSIBLE = ""
                    Exit For
                End If
            Next

        Next

        txtReferencia.Focus()

    End Sub

    Private Sub dtgBuscarPedidos_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs) Handles dtgBuscarPedidos.MouseDoubleClick

        Dim item As New clsZLISTPEDIDOS

        item = DirectCast(dtgBuscarPedidos.SelectedItem, clsZLISTPEDIDOS)

        ' A double-click on an empty area or the header leaves no selected row, and the handler
        ' does nothing.
        If item Is Nothing Then

            Return

        End If

        ' Only the keys are copied from the row: year, reference, order number and customer, with
        ' the client set equal to the requester. bVieneDePedido marks the order as opened from
        ' this list. Utilidades.CargarPedido works on this object before it becomes the current
        ' order in ModelLocator.
        Dim oPedido As New clsPedido
        oPedido.YEAR = item.ANO
        oPedido.REF_PEDIDO = item.REF_PEDIDO
        oPedido.VBELN = item.PEDIDO
        oPedido.SOLICITANTE = item.KUNNR
        oPedido.CLIENTE = oPedido.SOLICITANTE
        oPedido.bVieneDePedido = True

        Utilidades.CargarPedido(oPedido)
        ModelLocator.GetInstance().pedido = oPedido


        ' CABFRM.ORIGEN_DATOS, read after CargarPedido, decides which catalog is needed: "M" frame
        ' brands, "C" the customer's bevels, "G" or "1" second-pair frames and clips. Each catalog
        ' is fetched only while its list is empty, so it is loaded once and then reused.
        If (oPedido.CABFRM.ORIGEN_DATOS = "M" AndAlso Me.DataContext.Model.listaMarcaMonturas.Count = 0) Then
            Utilidades.obtenerMonturas()
        End If

        If (oPedido.CABFRM.ORIGEN_DATOS = "C") AndAlso ModelLocator.GetInstance().listaMisBiselados.listFORMAS_CTE.Count = 0 Then
            Utilidades.obtenerMisBiselados()
        End If

        'Prueba de sugerencia de biselado---Antes estaba sólo para 'M'

        If (oPedido.CABFRM.ORIGEN_DATOS = "G") Or _
           (oPedido.CABFRM.ORIGEN_DATOS = "1") Then

            ' If either the second-pair list or the clips list is empty, both are requested again.
            ' A failure is ignored so the order still opens.
            If (ModelLocator.GetInstance().listaMarcaMonturasSegundaGafa.Count = 0) _
               Or (ModelLocator.GetInstance().listaMarcaMonturasCLIPS.Count = 0) Then

                Try
                    Utilidades.obtenerMonturasSegundaGafa()
                Catch ex As Exception

                End Try
            End If

            ' A non-empty EAN11 on the frame header turns on the availability display.
            If Not String.IsNullOrEmpty(oPedido.CABFRM.EAN11) Then
                ModelLocator.GetInstance().bVerDisponibilidad = True
            End If

        End If

        ' DataContext is late-bound, so MostrarPedido is resolved at run time. Marking the event
        ' handled stops the double-click from bubbling further.
        Me.DataContext.MostrarPedido(oPedido)

        e.Handled = True

    End Sub

    ''' <summary>
    ''' Fills the status tooltip with the route steps of the row's order, matched on REF_PEDIDO and
    ''' sorted by LENTE, plus its service and arrival dates. When no steps match, the event is
    ''' marked handled so the tooltip does not open.
    ''' </summary>
    Private Sub btnEstado_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)

        Dim objData As ClsZLISTPEDIDOS = CType(sender.DataContext, ClsZLISTPEDIDOS)

        Dim item As ViewModelRutas
        Dim LCom As List(Of clsZRUTAPEDIDOS)

        LCom = (From com As clsZRUTAPEDIDOS In ModelLocator.GetInstance().PedidosListaBusqueda.listLISTARUTAPEDIDOS Where com.REF_PEDIDO = objData.REF_PEDIDO Order By com.LENTE Ascending Select com).ToList

        item = New ViewModelRutas

        item.ruta = LCom
        item.FECHA_SRV = objData.FECHA_SRV
        item.FR_LLEGADA_CTE = objData.FR_LLEGADA_CTE
        item.HR_LLEGADA_CTE = objData.HR_LLEGADA_CTE

        If ((Not LCom Is Nothing) And LCom.Count > 0) Then

            sender.ToolTip.DataContext = item
        Else
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The status text tooltip opens only for rows whose ENVIO_USU is "X". Any other value cancels
    ''' it.
    ''' </summary>
    Private Sub txtBlockEstado_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)

        Dim objData As ClsZLISTPEDIDOS = CType(sender.DataContext, ClsZLISTPEDIDOS)

        If objData.ENVIO_USU <> "X" Then

            e.Handled = True

        Else

            e.Handled = False

        End If

    End Sub

    Private Sub btnPaperera_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)

        sender.ToolTip = "Prova de tooltip"

    End Sub

    Private Sub NofaRes()

    End Sub

    Private Sub PressBotonEstado()

        Dim win_RutaView = New Cylarel.Midetec.Aplicacion.View.Comun.RutaView

        win_RutaView.Visibility = Visibility.Visible

    End Sub

    Private Sub datepFechaRango_CalendarClosed(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles datepFechaRango.CalendarClosed

    End Sub

    Private Sub datepFechaRango_SelectedDateChanged(sender As System.Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles datepFechaRango.SelectedDateChanged


    End Sub

#End Region

#Region "Modificaciones"

    ''' <summary>
    ''' Builds an order header from the selected row, with sales organisation and channel taken from
    ''' configuration and the sector from the sales area. It checks that the order can be deleted,
    ''' asks for confirmation, calls the delete service and, on success, removes the row.
    ''' </summary>
    Private Function BorrarPedido() As Boolean

        Dim item As New clsZLISTPEDIDOS

        item = DirectCast(dtgBuscarPedidos.SelectedItem, clsZLISTPEDIDOS)

        ' Creamos Pedido con la info necesaria
        Dim oPedidoCabecera As New clsPedido

        oPedidoCabecera.CLIENTE = item.KUNNR
        oPedidoCabecera.VBELN = item.PEDIDO
        oPedidoCabecera.VKORG = ModelLocator.GetInstance().DatosConfig.CONFIGURACION.VKORG
        oPedidoCabecera.VTWEG = ModelLocator.GetInstance().DatosConfig.CONFIGURACION.VTWEG
        oPedidoCabecera.SPART = ModelLocator.GetInstance().AreaVenta.SECTOR
        oPedidoCabecera.REF_PEDIDO = item.REF_PEDIDO
        oPedidoCabecera.YEAR = item.ANO

        ' Miramos si es borrable
        Dim bBordable As Boolean = False
        ' A row with a non-empty REF_PEDIDO counts as deletable without asking the server. Only
        ' rows with just an order number are checked through bMiraSiBorrable. A row with neither
        ' stays not deletable.
        If Not String.IsNullOrEmpty(oPedidoCabecera.REF_PEDIDO.Trim) Then
            ' Es un pedido gestionado en opticas que no mandamos validar
            bBordable = True
        ElseIf Not String.IsNullOrEmpty(oPedidoCabecera.VBELN.Trim) Then
            bBordable = bMiraSiBorrable(oPedidoCabecera)
        End If

        Dim win_PopUpMsgBox As Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral
        win_PopUpMsgBox = New Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral

        ' Refusal path: a single Accept button and the warning text in red.
        If Not bBordable Then

            ' Creamos el Popup de mensaje 
            win_PopUpMsgBox = New Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral

            With win_PopUpMsgBox

                .btnDcho.Visibility = Windows.Visibility.Collapsed
                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Content = Strings.aceptar
                .txtTextoMsgBox.Text = Strings.aviso_encargo_no_anulable
                .txtTextoMsgBox.Foreground = New SolidColorBrush(Colors.Red)

                .ShowDialog()
                .Close()

            End With

            win_PopUpMsgBox = Nothing

        Else    ' Si que se puede borrar

            Dim bBorrarPedido As Boolean = False

            ' Preguntar si quiere borrar el pedido
            ' Creamos el Popup de mensaje 
            win_PopUpMsgBox = New Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral

            Dim sTextoPopup As String = ""

            ' Confirmation dialog: the centre button cancels and the right button accepts, with a
            ' link to the cancellation conditions.
            With win_PopUpMsgBox

                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Content = Strings.cancelar
                .btnDcho.Content = Strings.aceptar

                .link.Text = Strings.condiciones_anulación_pedidos
                .stcLink.Visibility = Windows.Visibility.Visible
                .ClicHyperlink = Strings.url_condiciones_anulacion_pedidos

                ' The "{0}" placeholder gets the order number, or the reference when there is no
                ' order number. For example, VBELN "" and REF_PEDIDO "R7" asks about R7.
                If String.IsNullOrEmpty(oPedidoCabecera.VBELN) Then
                    ' Estamos borrando un encargo
                    sTextoPopup = Strings.pregunta_borrar_pedido.Replace("{0}", oPedidoCabecera.REF_PEDIDO)
                Else
                    ' Estamos borrando un pedido
                    sTextoPopup = Strings.pregunta_borrar_pedido.Replace("{0}", oPedidoCabecera.VBELN)
                End If
                .txtTextoMsgBox.Text = sTextoPopup

                Dim dd As Window
                Try

                    ' The dialog's owner is the first visible application window. If enumerating
                    ' the windows fails, the dialog opens with no owner.
                    For Each dd In Application.Current.Windows

                        If dd.isvisible = True Then

                            .Owner = dd

                            Exit For

                        End If
                    Next
                Catch ex As Exception

                End Try

                .ShowDialog()
                ' Only the right button ("D") confirms. Closing the dialog any other way leaves
                ' the order untouched.
                If .sBotonSeleccionado = "D" Then bBorrarPedido = True

                .Close()

            End With

            If bBorrarPedido Then

                ' Borramos el pedido

                win_PopUpMsgBox = Nothing

                ' Vamos a borrar el pedido
                Dim liPedido As New List(Of clsZLISTPEDIDOS)
                liPedido.Add(item)

                Dim sTextoEspera As String = Strings.ventana_espera_borrar_pedidos

                ' For a row with no order number the placeholder is dropped and the text trimmed,
                ' so no blank is left behind.
                If String.IsNullOrEmpty(oPedidoCabecera.VBELN) Then
                    ' Estamos borrando un encargo
                    sTextoEspera = sTextoEspera.Replace("{0}", "")
                    sTextoEspera = sTextoEspera.Trim
                Else
                    ' Estamos borrando un pedido
                    sTextoEspera = sTextoEspera.Replace("{0}", oPedidoCabecera.VBELN)
                End If

                sTextoPopup = ""
                Dim itmax As Integer
                ' The delete service is called with the header and a one-row list. itmax and
                ' sTextoPopup are read back afterwards as the outcome: a non-zero itmax means
                ' failure, and sTextoPopup holds the message shown.
                Utilidades.AbrirVentanaEspera(eServicios.ePedidosBorrar, sTextoEspera, itmax, sTextoPopup, Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, oPedidoCabecera, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, liPedido, Nothing, Nothing)

                win_PopUpMsgBox = New Cylarel.Midetec.Aplicacion.View.Comun.PopUpMsgBoxGeneral

                If itmax <> 0 Then

                    ' Mostramos log redondo de error
                    With win_PopUpMsgBox

                        .btnDcho.Visibility = Windows.Visibility.Collapsed
                        .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                        .btnCentral.Content = Strings.aceptar
                        .txtTextoMsgBox.Text = sTextoPopup
                        .ShowDialog()
                        .Close()

                    End With

                    win_PopUpMsgBox = Nothing

                Else

                    ' Mostramos log redondo de ok y borramos fila de la lista y del datagrid
                    With win_PopUpMsgBox

                        .btnDcho.Visibility = Windows.Visibility.Collapsed
                        .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                        .btnCentral.Content = Strings.aceptar
                        .txtTextoMsgBox.Text = Strings.aviso_encargo_anulado
                        .ShowDialog()
                        .Close()

                    End With

                    win_PopUpMsgBox = Nothing

                    ' On success the row leaves the shared search list. The grid shows the change
                    ' only after Items.Refresh.
                    ModelLocator.GetInstance().PedidosListaBusqueda.listLISTAPEDIDOS.Remove(item)

                    dtgBuscarPedidos.Items.Refresh()

                End If

            End If

        End If

    End Function

    Private Function TrackingPedido() As Boolean

        Dim item As New clsZLISTPEDIDOS

        item = DirectCast(dtgBuscarPedidos.SelectedItem, clsZLISTPEDIDOS)

        Dim sTracking As String = String.Concat("", item.TRACKING).PadRight(50, " ")
        Dim sPostLCliente As String = ModelLocator.GetInstance().DatosConfig.DIRECCIONCONTACTO.POSTL_COD1

        ' A non-empty tracking URL is opened with the system's default handler. Otherwise a fixed
        ' message says the carrier has no tracking.
        If item.url_tracking.ToString.Trim <> "" Then
            System.Diagnostics.Process.Start(item.url_tracking.ToString.Trim)
        Else
            MsgBox("El transportista no dispone de tracking")
        End If

    End Function

    ''' <summary>
    ''' Asks the service whether the order can be cancelled, showing a wait window whose text gets
    ''' the same placeholder handling as deletion.
    ''' </summary>
    Private Function bMiraSiBorrable(ByVal oPedido As clsPedido) As Boolean

        bMiraSiBorrable = False

        ' Nos conectamos a SAP y miramos si es borrable
        Dim err As Enumeraciones.eErrores
        Dim sTextoPopup As String = ""

        sTextoPopup = Strings.ventana_espera_consulta_anulable
        If String.IsNullOrEmpty(oPedido.VBELN) Then
            ' Estamos borrando un encargo
            sTextoPopup = sTextoPopup.Replace("{0}", "")
            sTextoPopup = sTextoPopup.Trim
        Else
            ' Estamos borrando un pedido
            sTextoPopup = sTextoPopup.Replace("{0}", oPedido.VBELN)
        End If

        ' err starts as enumERROR, so the result stays False unless the call reports enumOK. On
        ' enumOK the answer is oPedido.BORRABLE, read from the same object after the call.
        err = Enumeraciones.eErrores.enumERROR

        Utilidades.AbrirVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, sTextoPopup, err, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, oPedido, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

        If err = Enumeraciones.eErrores.enumOK Then

            bMiraSiBorrable = oPedido.BORRABLE

        End If

    End Function

    Private Sub Hyperlink_CondicionesBorrar_Click()

        System.Diagnostics.Process.Start(Strings.url_condiciones_anulacion_pedidos)

    End Sub

#End Region

#Region "Funciones solicitud de devolución"

    ''' <summary>
    ''' Collects the rows that are both checked (SELECCION) and still returnable.
    ''' </summary>
    Private Sub AbrirDevolucionPedido()

        Dim oListaPedidoParaDevolucion As New List(Of clsZLISTPEDIDOS)

        Dim nSeleccionados As Integer = 0
        Dim bContinuar As Boolean = True

        For Each item As clsZLISTPEDIDOS In dtgBuscarPedidos.Items

            If (item.SELECCION And Not String.IsNullOrEmpty(item.DEVOL_POSIBLE)) Then

                nSeleccionados = nSeleccionados + 1

                ' When a second qualifying row is found, the user is asked to go on. Yes keeps
                ' only the first row, because the loop exits before the second is added. No
                ' aborts. For example, rows A and B checked plus Yes gives the list [A].
                If (nSeleccionados > 1) Then
                    Dim response As MsgBoxResult = MsgBox("Ha seleccionado más de un pedido para devolución. SOlamente se tratará el primer pedido. ¿Desea continuar?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Ok Or response = MsgBoxResult.Yes Then
                        bContinuar = True
                    Else
                        bContinuar = False
                    End If
                    Exit For
                End If

                oListaPedidoParaDevolucion.Add(item)
            End If
        Next

        If bContinuar = False Then
            Return
        End If

        ' With nothing checked, the selected row is used instead, but only if it is still
        ' returnable.
        If oListaPedidoParaDevolucion.Count = 0 Then
            If Not dtgBuscarPedidos.SelectedItem Is Nothing Then
                If Not String.IsNullOrEmpty(dtgBuscarPedidos.SelectedItem.devol_posible) Then
                    oListaPedidoParaDevolucion.Add(DirectCast(dtgBuscarPedidos.SelectedItem, clsZLISTPEDIDOS))
                End If
            End If
        End If

        If oListaPedidoParaDevolucion.Count = 0 Then

            MsgBox("No se han seleccionado pedidos aptos para devolución")

            Return

        End If

        Dim devolucionPedidoView As New View.Devoluciones.DevolucionPedidoView
        devolucionPedidoView.PedidoParaDevolucion = oListaPedidoParaDevolucion
        devolucionPedidoView.dtgCrearDevolucion.ItemsSource = oListaPedidoParaDevolucion

        ' Unlike deletion, this loop does not stop at the first match, so the owner is the last
        ' visible window in the collection.
        For Each dd As Window In Application.Current.Windows
            If dd.isvisible = True Then
                devolucionPedidoView.Owner = dd
            End If
        Next

        ' The return view runs modally with the chosen rows as both its order list and its grid
        ' source.
        devolucionPedidoView.ShowDialog()

    End Sub

#End Region

#Region "Motodo para las Búsquedas"

    ''' <summary>
    ''' Sets the flag that marks a search started from the initial screen, then runs the late-bound
    ''' DataContext search. Any exception is written to the event log with a fixed message and not
    ''' rethrown, so callers never see it.
    ''' </summary>
    Public Sub BuscamosPedidos()
        Try

            Utilidades.IniciamosPedidosListaInicio()  '' Flag para diferenciar búsqueda pedidos en su búsqueda desde inicio
            Me.DataContext.BuscarPedidosInicial()

        Catch ex As Exception

            LogAlroza.EscribirEventLog(Strings.error_busqueda_inicial_pedidos, "Utilidades.BuscamosPedidos")

        End Try

    End Sub

#End Region

End Class

End Namespace
