' Code-behind for a user control that lists returns in dtgBuscarPedidos and works on the shared
' state held by ModelLocator. On load it prepares the search list, re-raises "Model" on the
' DataContext and hides ColumnaPapelera for some client types. Double-clicking a row loads the
' full order through Utilidades, stores it as the current order and hands it to the DataContext to
' show. Deleting a return asks for confirmation, rebuilds and saves the basket, then reports the
' outcome. A helper asks a service, through a waiting window, whether an order can be cancelled.
Imports Microsoft.Windows
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Documents
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras
Imports Cylarel.Midetec.Aplicacion.Modulos.Enumeraciones
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Cylarel.Midetec.Aplicacion.Modulos.ControladorErrores

Namespace View.PedidosRealizados

    Partial Public Class TramitarDevolucionesView
        Inherits UserControl
#Region "Constructor"


        Private Sub TramitarDevolucionesView_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
            ' The argument is True exactly when the grid holds no rows at load time, so a grid
            ' with 0 items passes True.
            Utilidades.IniciamosDevolucionesListaBusqueda(dtgBuscarPedidos.Items.Count <= 0)
            ' The basket may have been replaced since the grid last read it.
            If DataContext IsNot Nothing Then DataContext.OnPropertyChanged("Model")

            ' Or evaluates both comparisons; for any TIPO other than "1" or "2" the column keeps
            ' its visibility.
            If ModelLocator.GetInstance.Cliente.TIPO = "2" Or ModelLocator.GetInstance.Cliente.TIPO = "1" Then
                ColumnaPapelera.Visibility = Windows.Visibility.Hidden
            End If
        End Sub

#End Region

        Private Sub dtgBuscarPedidos_MouseDoubleClick(sender As Object, e As System.Windows.Input.MouseButtonEventArgs) Handles dtgBuscarPedidos.MouseDoubleClick
            Dim PedidoSeleccionado As clsZES_IT_LIST_DEVOL = New clsZES_IT_LIST_DEVOL

            ' With no row selected the cast yields Nothing and the handler exits before it touches
            ' the shared current order.
            PedidoSeleccionado = CType(dtgBuscarPedidos.SelectedItem, clsZES_IT_LIST_DEVOL)
            If PedidoSeleccionado Is Nothing Then Exit Sub

            Dim oPedido As clsPedido = New clsPedido

            oPedido.VBELN = PedidoSeleccionado.VBELN
            oPedido.CLIENTE = ModelLocator.GetInstance.Cliente.CLIENTESAP
            oPedido.bVieneDePedido = True

            ' The lines below read oPedido.CABFRM, so CargarPedido must have filled the order in
            ' place by the time it returns.
            Utilidades.CargarPedido(oPedido)
            ' The loaded order becomes the application-wide current order before it is displayed.
            ModelLocator.GetInstance.pedido = oPedido

            ' ORIGEN_DATOS "M" needs listaMarcaMonturas and "C" needs listFORMAS_CTE; each list is
            ' fetched only while still empty, so later double-clicks reuse what is already loaded.
            If oPedido.CABFRM.ORIGEN_DATOS = "M" AndAlso DataContext.Model.listaMarcaMonturas.Count = 0 Then
                Utilidades.obtenerMonturas()
            End If

            If oPedido.CABFRM.ORIGEN_DATOS = "C" AndAlso ModelLocator.GetInstance.listaMisBiselados.listFORMAS_CTE.Count = 0 Then
                Utilidades.obtenerMisBiselados()
            End If

            DataContext.MostrarPedido(oPedido)

            e.Handled = True
        End Sub

        ''' <summary>
        ''' The sender is typed Object, so DataContext and ToolTip are late-bound at run time, and
        ''' the row's DataContext must be a clsZLISTPEDIDOS or the cast throws.
        ''' </summary>
        Private Sub btnEstado_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)
            Dim filaencontrada As clsZLISTPEDIDOS = CType(sender.DataContext, clsZLISTPEDIDOS)
            ' REF_PEDIDO is compared exactly, so only routes of this order are shown.
            Dim rutasGuardados As List(Of clsZRUTAPEDIDOS) = (From rutaPedido In ModelLocator.GetInstance().PedidosListaBusqueda.listLISTARUTAPEDIDOS Where rutaPedido.REF_PEDIDO = filaencontrada.REF_PEDIDO Order By rutaPedido.LENTE).ToList
            Dim vmPedidos As ViewModelRutas = New ViewModelRutas()
            vmPedidos.ruta = rutasGuardados
            vmPedidos.FECHA_SRV = filaencontrada.FECHA_SRV
            vmPedidos.FR_LLEGADA_CTE = filaencontrada.FR_LLEGADA_CTE
            ' CDate throws if the stored arrival time cannot be read as a date.
            vmPedidos.HR_LLEGADA_CTE = CDate(filaencontrada.HR_LLEGADA_CTE)

            ' With routes found the tooltip is bound to the view model; with none, marking the
            ' event handled stops the tooltip from opening.
            If rutasGuardados IsNot Nothing And rutasGuardados.Count > 0 Then
                sender.ToolTip.DataContext = vmPedidos
            Else
                e.Handled = True
            End If
        End Sub

        Private Sub btnPaperera_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)
            sender.ToolTip = "Prova de tooltip"
        End Sub

        Private Sub PressBotonEstado()
            Dim vi = New View.Comun.RutaView
            vi.Visibility = Windows.Visibility.Visible
        End Sub

        Private Sub datepFechaRango_CalendarClosed(sender As Object, e As System.Windows.RoutedEventArgs)
        End Sub

        Private Sub datepFechaRango_SelectedDateChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

        End Sub

        ''' <summary>
        ''' Confirms with the user, removes the selected return from the shared basket, saves the
        ''' basket and shows a second popup with the outcome.
        ''' </summary>
        Private Function BorrarDevolucion() As Boolean
            Dim BorraPedido As Boolean, ListaDevolucionNueva As List(Of clsZES_IT_LIST_DEVOL), vMsg As String, vDevol As clsZES_IT_LIST_DEVOL

            Dim PedidoSeleccionado As clsZES_IT_LIST_DEVOL = New clsZES_IT_LIST_DEVOL
            Dim bSuperaFecha As Boolean, bBorrado As Boolean
            Dim iEsc As Integer

            ' A selected row is required: its OFEDEV and VBELN are read to build the question.
            PedidoSeleccionado = CType(dtgBuscarPedidos.SelectedItem, clsZES_IT_LIST_DEVOL)
            iEsc = 999
            bSuperaFecha = False

            Dim oPopUpMsg As View.Comun.PopUpMsgBoxGeneral2 = New View.Comun.PopUpMsgBoxGeneral2
            Dim bProcedimiento As Boolean = False
            oPopUpMsg = New View.Comun.PopUpMsgBoxGeneral2
            With oPopUpMsg
                .btnIzqdo.Visibility = Windows.Visibility.Hidden
                .btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.cancelar
                .btnDcho.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
                .stcLink.Visibility = Windows.Visibility.Hidden
                vMsg = Cylarel.Midetec.Aplicacion.Resources.Strings.pregunta_borrar_devolucion
                ' The resource text carries {0} and {1} placeholders, filled by plain string
                ' replacement rather than String.Format.
                vMsg = vMsg.Replace("{0}", PedidoSeleccionado.OFEDEV)
                vMsg = vMsg.Replace("{1}", PedidoSeleccionado.VBELN)
                .txtTextoMsgBox.Text = vMsg

                .Height = 250

                .ShowDialog()
                ' Only the right-hand button, reported as "D", counts as confirmation; any other
                ' value leaves bProcedimiento False and the function ends with nothing changed.
                If .sBotonSeleccionado = "D" Then
                    bProcedimiento = True
                End If
                .Close()
            End With

            If bProcedimiento = False Then Exit Function

            oPopUpMsg = Nothing

            Dim vResp As String = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_esperar

            ' Remove matches by the list's equality for clsZES_IT_LIST_DEVOL, and its result
            ' decides which message is shown afterwards.
            BorraPedido = ModelLocator.GetInstance.listaDevolucionesCesta.Remove(PedidoSeleccionado)

            ListaDevolucionNueva = New List(Of clsZES_IT_LIST_DEVOL)

            ' The loop also drops every other entry with the same VBELN, so a basket holding two
            ' rows for one VBELN ends with neither, even if Remove matched only one.
            For Each vDevol In ModelLocator.GetInstance.listaDevolucionesCesta
                If vDevol.VBELN = PedidoSeleccionado.VBELN Then
                Else
                    ListaDevolucionNueva.Add(vDevol)
                End If
            Next

            ' The filtered copy replaces the shared list rather than editing it in place.
            ModelLocator.GetInstance.listaDevolucionesCesta = ListaDevolucionNueva

            ' Saved after the swap, so the stored basket matches the new list.
            Utilidades.PersistenciaCestaDevoluciones()
            oPopUpMsg = New View.Comun.PopUpMsgBoxGeneral2
            oPopUpMsg.Height = 200
            ' Both outcomes show a popup with a single central accept button; only a successful
            ' Remove shows the cancelled notice and raises "Model".
            If BorraPedido = False Then

                With oPopUpMsg
                    .btnDcho.Visibility = Windows.Visibility.Hidden
                    .btnIzqdo.Visibility = Windows.Visibility.Hidden
                    .btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
                    .txtTextoMsgBox.Text = vMsg
                    .ShowDialog()
                    .Close()
                End With
                oPopUpMsg = Nothing

            Else
                With oPopUpMsg
                    .btnDcho.Visibility = Windows.Visibility.Hidden

                    .btnIzqdo.Visibility = Windows.Visibility.Hidden
                    .btnCentral.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
                    .txtTextoMsgBox.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_devolucion_anulada
                    .ShowDialog()
                    .Close()
                End With
                oPopUpMsg = Nothing
                ' The basket is a new list now: the grid, bound through Model, reads it again.
                DataContext.OnPropertyChanged("Model")
            End If

        End Function

        ''' <summary>
        ''' Returns False unless the service call reports enumOK, in which case it returns
        ''' oPedido.BORRABLE.
        ''' </summary>
        Private Function bMiraSiBorrable(ByVal oPedido As clsPedido) As Boolean
            bMiraSiBorrable = False

            Dim errorResult As eErrores
            Dim mDatoEspera As String = ""

            mDatoEspera = Cylarel.Midetec.Aplicacion.Resources.Strings.ventana_espera_consulta_anulable
            ' With no VBELN the placeholder is removed and the text trimmed, which drops a space
            ' left at either end.
            If String.IsNullOrEmpty(oPedido.VBELN) Then
                mDatoEspera = mDatoEspera.Replace("{0}", "")
                mDatoEspera = mDatoEspera.Trim
            Else
                mDatoEspera = mDatoEspera.Replace("{0}", oPedido.VBELN)
            End If

            ' Starting from enumERROR means the result stays False unless the call sets
            ' errorResult to enumOK.
            errorResult = eErrores.enumERROR
            ' oPedido is passed in as the order to query, and BORRABLE is read from it afterwards,
            ' so the call must set that flag for True to come back.
            Utilidades.AbrirVentanaEspera(eServicios.ePedidosConsultaAnulabilidad, mDatoEspera, errorResult, "", Nothing, Nothing, Nothing, Nothing, "", Nothing, Nothing, oPedido, "", "", "", Nothing, "", "", "", Nothing, Nothing, False, Nothing, "", "", "", "", "", Nothing, Nothing, Nothing, Nothing)

            If errorResult = eErrores.enumOK Then
                bMiraSiBorrable = (oPedido.BORRABLE)
            End If
        End Function

    End Class
End Namespace
