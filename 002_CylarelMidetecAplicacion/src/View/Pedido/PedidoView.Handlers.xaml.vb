Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Media
Imports Cylarel.Midetec.Aplicacion.Localization
Imports Cylarel.Midetec.Aplicacion.Localization.Table
Imports System.Data.SqlClient
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.ViewModel
Imports Controles = System.Windows.Controls
Imports System.Windows.Markup

Imports System.ServiceModel

Imports Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza

Namespace View.Pedido

    Partial Public Class PedidoView
        Inherits System.Windows.Controls.UserControl

        Private Sub PruebaCambiaformatocamposconerror()

            Dim propiedadMargin As System.Windows.Thickness

            ' Each child is accessed late-bound, so it needs a Name member or the call fails at
            ' run time. Exit For stops at Nombre_paciente, so a DIST_NP placed after it in
            ' Children is never reached.
            For Each oChild As Object In Me.frmDatosBasicos.DatosAdicionales.GridDA.Children
                If oChild.name = "Nombre_paciente" Then
                    ' The margin is read before the style swap and written back after it, so the
                    ' error style cannot shift the field's position.
                    propiedadMargin = oChild.Margin
                    oChild.Style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                    oChild.margin = propiedadMargin
                    Exit For

                ElseIf oChild.name = "DIST_NP" Then
                    propiedadMargin = oChild.Margin
                    ' DIST_NP's Content must be a panel with Children. Only its
                    ' BorderNumericStepper child is marked: a red border, plus the error style on
                    ' its valueText.
                    For Each oChilditem As Object In oChild.content.children
                        'oChildItem nos devuelve por ejemplo: BorderNumericStepper, masText, plusText
                        If oChilditem.name = "BorderNumericStepper" Then
                            oChilditem.BorderBrush = System.Windows.Media.Brushes.Red
                            If oChilditem.child.name = "valueText" Then
                                oChilditem.child.style = ModelLocator.GetInstance.oStyle_txtCylarel_Error
                            End If
                        End If
                    Next
                End If
            Next

            ' These controls are marked unconditionally, across all three shape views, whatever
            ' values they hold.
            Me.frmDatosBasicos.DatosPedidoOD.cmbDiametros.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            Me.frmDatosBasicos.DatosPedidoOD.cmbLente.Style = ModelLocator.GetInstance.oStyle_AutoComboBox_Error
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.Calibre, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.Puente, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.DIST_NP_OD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.DIST_NP_OI, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.AlturaMontajeOD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.AlturaMontajeOI, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewBasica.AlturaBoxing, True)
            frmFormasyEspesores.viewMarcas.cmbMarca.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMarcas.cmbMonturasModelos.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMarcas.Calibre.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMarcas.Bisel.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMarcas.OrientacionBisel.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.txtValorPuente, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.DIST_NP_OD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.DIST_NP_OI, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.AlturaBoxing, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.AlturaMontajeOD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMarcas.AlturaMontajeOI, True)
            frmFormasyEspesores.viewMisBiselados.cmbMarca.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMisBiselados.cmbModelo.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMisBiselados.Calibre.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMisBiselados.Bisel.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            frmFormasyEspesores.viewMisBiselados.OrientacionBisel.Style = ModelLocator.GetInstance.oStyle_ComboBox_Error
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.Puente, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.DIST_NP_OD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.DIST_NP_OI, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.AlturaBoxing, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.AlturaMontajeOD, True)
            CambiaEstadoNumericStepperAError(frmFormasyEspesores.viewMisBiselados.AlturaMontajeOI, True)
        End Sub

        Private Sub AdjudicaFormatoErrores(oFormulario As Object, oSubForm As Object, oControl As Object)
        End Sub

        Private Sub contenedor_SizeChanged(ByVal sender As Object, ByVal e As System.Windows.SizeChangedEventArgs)
            tabNavegacion.Width = sender.ActualWidth
            ' Leaves 30 units below the tabs. A container shorter than 30 gives a Height of 0.
            tabNavegacion.Height = Math.Max(0.0, CDbl(sender.ActualHeight) - 30)
            Me.viewAlert.Width = sender.ActualWidth
            Me.viewCesta.Width = sender.ActualWidth
        End Sub

        Private Sub enviarHandler(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            ' Ha hecho click en el botón enviar. Se despliega el expander de errores
            viewAlert.IsExpanded = True
        End Sub

        ''' <summary>
        ''' SERVICIO takes the sender's IsChecked directly, so unchecking clears it again.
        ''' </summary>
        Private Sub MarcarSeleccionHandler(sender As Object, e As RoutedEventArgs)
            'Marca los servicios al real
            sender.datacontext.SERVICIO = sender.ischecked
        End Sub

        Private Sub BorrarPedidoCestaHandler(sender As Object, e As RoutedEventArgs)
            'Borramos el elemento de la lista de pedidos de la cesta
            ModelLocator.GetInstance.listaPedidosCesta.Remove(sender.datacontext)
            ' Runs after Remove so the compaction sees the list without the deleted order.
            Me.DataContext.CompactarListaPedidosCesta()
        End Sub

        Private Sub EditarPedidoCestaHandler(sender As Object, e As RoutedEventArgs)
        End Sub

        Private Sub RecalcularPedidoCestaHandler(sender As Object, e As RoutedEventArgs)
            'Obtiene el precio de los servicios seleccionados del pedido seleccionado
            Me.DataContext.RecalcularPedidoCesta(sender.datacontext)
        End Sub

        Private Sub verCestaPedidosHandler(sender As Object, e As RoutedEventArgs)
            'Expande o contrae el expander de la cesta de productos
            viewCesta.IsExpanded = Not viewCesta.IsExpanded
            ' IsExpanded was toggled just above, so these tests see the new state. An open basket
            ' on a visible tab hides all three promos.
            If ftab.IsVisible And viewCesta.IsExpanded Then
                If Me.viewCesta.IsExpanded Then Me.DataContext.showlargepromo = False
                If Me.viewCesta.IsExpanded Then Me.DataContext.showsmallpromo = False
                If Me.viewCesta.IsExpanded Then Me.DataContext.showPromoMAXIMA = False
            Else
                Me.DataContext.showSmallPromo = False
                Me.DataContext.showLargePromo = False
                ' AndAlso keeps Count from being read when listcabout is Nothing.
                If Not Me.DataContext.Pedido.listcabout Is Nothing AndAlso Me.DataContext.Pedido.listcabout.Count > 0 Then
                    Me.DataContext.showDatosTecnicos = True
                    If Me.DataContext.isExpandedSuplementos Then Me.DataContext.showSmallPromo = False
                    Me.DataContext.showLargePromo = False
                Else
                    ' With no technical data, the small promo is shown only when additional data
                    ' exists and is displayed. Otherwise the large one is shown.
                    If Me.DataContext.hasAditionalData Then
                        If Me.DataContext.showDatosAdicionales Then
                            Me.DataContext.showSmallPromo = True
                        Else
                            Me.DataContext.showLargePromo = True
                        End If
                    Else
                        Me.DataContext.showLargePromo = True
                    End If
                    If ftab.IsVisible Then
                        If Me.viewCesta.IsExpanded Then Me.DataContext.showlargepromo = False
                        If Me.viewCesta.IsExpanded Then Me.DataContext.showsmallpromo = False
                        If Me.viewCesta.IsExpanded Then Me.DataContext.showPromoMAXIMA = False
                    End If
                End If
            End If
        End Sub

        'Boton CANCELAR. Se borran todas las viewModel y se vuelven a crear.

        Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As RoutedEventArgs)

            ' The step is reset only once the user confirms the question.
            If MessageBox.Show(Cylarel.Midetec.Aplicacion.Resources.Strings.aviso_cancelar_pedido, "Alroza", MessageBoxButton.OKCancel, MessageBoxImage.Question, MessageBoxResult.OK) = MessageBoxResult.OK Then
                ModelLocator.GetInstance.PasoSegundaReceta = "1" 'Ponemos el paso 1
                Dim oCursor As Cursor

                ' Damos valor a la hora de entrada en pantalla Realizo Pedido se utiliza para calcular el tiempo de uso de la pantalla del cliente
                Me.DataContext.dHoraRegistroEntradaPantallaRealizarPedido = Now

                ' Errors are cleared on the old view model, before it is replaced.
                Me.DataContext.borrarTodosLosErroresPedido(False)

                ' The previous cursor is kept so it can be put back once the new order is set up.
                oCursor = Me.Cursor

                Me.Cursor = Cursors.Wait

                'Destruimos las tablas complejas, para su reinicialización
                If Me.DataContext.dtST_FFS_OD IsNot Nothing Then Me.DataContext.dtST_FFS_OD.clear
                If Me.DataContext.dtST_FFS_OI IsNot Nothing Then Me.DataContext.dtST_FFS_OI.clear

                'Borramos los posibles handlers de los formularios
                Cylarel.Midetec.Aplicacion.Modulos.Utilidades.bBorraHandlersPedido(Me.DataContext.pedido)
                Cylarel.Midetec.Aplicacion.Modulos.Utilidades.bBorraHandlersPedido(ModelLocator.GetInstance.pedido)
                Cylarel.Midetec.Aplicacion.Modulos.Utilidades.bBorraHandlersPedido(ModelLocator.GetInstance.pedidoAComparar)
                'Y creamos un nuevo datacontext nuevo para la pantalla. El nuevo pediio se creara en el propio viewModel
                Dim newViewModelPedido As New ViewModelPedido
                ' From here on Me.DataContext is the new ViewModelPedido, so every call that
                ' follows acts on the fresh order.
                Me.DataContext = newViewModelPedido

                'Nada mas cambiar el datacontext se destruyen los handlers y se tienen que registrar de nuevo en el viewModel
                Me.DataContext.RegisterMediator()

                'inicializamos el pedido
                Me.DataContext.pedido.ListaClipsPedido = New List(Of clsClip)

                ' Despues, le vamos ha hacer un set al contador del pedido.
                ModelLocator.GetInstance.iNumeroPedidoSecuencial = 0
                ModelLocator.GetInstance.Ref_Original = ""
                ModelLocator.GetInstance.PasoSegundaReceta = "1" 'Ponemos el paso 1
                Me.Cursor = oCursor
                'hay que poner el pedido a comparar a blanco.
                ModelLocator.GetInstance.pedidoAComparar.ojoInDerecho.BASE = ""
                ModelLocator.GetInstance.pedidoAComparar.ojoInIzquierdo.BASE = ""
                ' Premium-only mode is switched off only when it was active, and the view model
                ' here is already the new one.
                If ModelLocator.GetInstance.SOLO_PREMIOS Then 'Si es solo premios
                    Cylarel.Midetec.Aplicacion.Modulos.Utilidades.CreaColorNormal()  'Accedemos a la funcion que crea un color normal para no tocar el color premio
                    Cylarel.Midetec.Aplicacion.Modulos.Utilidades.DesactivaBtnPremiosPromos()  'Acceso a la funcion que desactiva los botones Premios y Promos
                    Me.DataContext.SoloPremiosHandler(False) 'Llamamos a la funcion que nos desactiva el tema de solopremios. Pueden haber muchos pedidos.
                End If
            End If

        End Sub

        Private Sub btnInfo_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)
            'Carregar el missatge del boto d'ajuda
            Dim btn As System.Windows.Controls.Button = DirectCast(sender, System.Windows.Controls.Button)
            ' ToolTip must be an object with a Content member, not a plain string, or this
            ' late-bound call fails. The text is set again each time the tooltip opens.
            btn.ToolTip.content = "Canvi de texte"
        End Sub

    End Class

End Namespace
