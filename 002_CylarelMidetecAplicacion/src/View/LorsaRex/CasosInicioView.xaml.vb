' Code-behind for a case list view. On load it fills the bound case list from a search, turns
' numeric priority and state codes into resource strings, and may show a pop-up news dialog.
' Double-clicking a row turns the selected record into a case, reloads it through the DataContext
' and switches the main window's workflow. A tooltip handler gathers route rows for an order and
' cancels the tooltip when none match. DataContext is typed as Object, so its members are resolved
' late-bound at run time.
Option Explicit On

Imports System.Windows.Automation
Imports System.Windows.Controls
Imports System.Windows
Imports System.ComponentModel
Imports System.Windows.Threading
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos

Namespace View.LorsaRex
    Partial Public Class CasosInicioView

        Inherits UserControl

        Dim NumEntradas As Integer = 0

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub

        Private Sub InicioView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded

            ' This runs before On Error Resume Next, so an error here still propagates out of the
            ' handler.
            SetOwnerParaVentanaEspera(Modulos.Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare"))

            ' From here on, a failing statement, such as one on a DataContext without the expected
            ' members, is skipped and loading continues with the next line.
            On Error Resume Next

            ' In this mode the columns, the case list and the news dialog are all left untouched.
            If Model.ModelLocator.GetInstance().Mode = "ALROZAFFS" Then

                Exit Sub

            End If

            If Model.ModelLocator.GetInstance().bParamEsCylarelMediCare Then

                Me.ColumnaReferencia_OFT.Visibility = Visibility.Collapsed

            ElseIf Model.ModelLocator.GetInstance().bParamEsCylarelMediCareOFT Then

                Me.ColumnaReferencia_OPT.Visibility = Visibility.Collapsed

            End If

            ' These lines run after the branch above, so they decide the final state: OFT column
            ' collapsed, OPT column visible.
            Me.ColumnaReferencia_OFT.Visibility = Visibility.Collapsed
            Me.ColumnaReferencia_OPT.Visibility = Visibility.Visible


            Me.DataContext.olistacasos.listaCasos.clear()


            Dim OlistaCasosCompleta As Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos = New Cylarel.Midetec.Aplicacion.ValriRia.clsListaCasos()

            Dim olistaCasosrev As List(Of ValriRia.cls_ZES_FO_EXPED)
            Dim sestado As String

            ' Fills OlistaCasosCompleta in place; the loop below then rewrites each item's
            ' description fields.
            Modulos.Utilidades.BuscamosCasos(OlistaCasosCompleta, "X")
            ' la idea es traducir el estado del caso, que viene de la ZCBDD0030
            For Each Oitem As ValriRia.cls_ZES_FO_EXPED In OlistaCasosCompleta.listaCasos
                ' A priority other than 1 or 2 leaves DESCPRIORIDAD as it was.
                Select Case Oitem.PRIORIDAD
                    Case 1 'NORMAL
                        sestado = Aplicacion.Resources.Strings.normal
                        Oitem.DESCPRIORIDAD = sestado
                    Case 2 'URGENTE
                        sestado = Aplicacion.Resources.Strings.urgente
                        Oitem.DESCPRIORIDAD = sestado
                End Select
                ' States outside 1 to 4 keep their existing DESCESTADO_EXP.
                Select Case Oitem.ESTADO_EXP
                    Case 1
                        sestado = Aplicacion.Resources.Strings.pendiente_diagnostico
                        Oitem.DESCESTADO_EXP = sestado
                    Case 2
                        sestado = Aplicacion.Resources.Strings.diagnosticado
                        Oitem.DESCESTADO_EXP = sestado
                    Case 3
                        sestado = Aplicacion.Resources.Strings.rechazado
                        Oitem.DESCESTADO_EXP = sestado
                    Case 4
                        sestado = Aplicacion.Resources.Strings.enviado_a_optico
                        Oitem.DESCESTADO_EXP = sestado
                End Select
            Next

            ' Copies the same items into a new List, so the list assigned below is a different
            ' object from the one the search filled.
            olistaCasosrev = New List(Of ValriRia.cls_ZES_FO_EXPED)
            For Each Oitem As ValriRia.cls_ZES_FO_EXPED In OlistaCasosCompleta.listaCasos
                olistaCasosrev.Add(Oitem)
            Next


            ' The old list and container are dropped first. The container is then replaced, and
            ' its list is set to the copy.
            Me.DataContext.olistacasos.listaCasos = Nothing
            Me.DataContext.olistacasos = Nothing
            Me.DataContext.olistacasos = OlistaCasosCompleta
            Me.DataContext.olistacasos.listaCasos = olistaCasosrev


            'Muestra si hay una noticia emergente
            If Model.ModelLocator.GetInstance().AreaVenta.noticiaEmergente IsNot Nothing Then

                ' The pair's id becomes the title and its name the body. ShowDialog blocks until
                ' the dialog closes, and the dialog appears on every Loaded event while
                ' noticiaEmergente is set.
                Dim noticiaemergente As Cylarel.Midetec.ClassLibraryAlroza.EntidadesAlroza.ValuePair = Model.ModelLocator.GetInstance().AreaVenta.noticiaEmergente
                Dim vistaNoticiaEmergente As New View.Inicio.NoticiaEmergenteView

                vistaNoticiaEmergente.txtTituloNoticia.Text = noticiaemergente.id
                vistaNoticiaEmergente.txtCuerpoNoticia.Text = noticiaemergente.name
                vistaNoticiaEmergente.ShowDialog()
            End If


        End Sub

        Private Sub dtgUltimosPedidos_MouseDoubleClick(ByVal sender As Object, e As System.Windows.Input.MouseButtonEventArgs)

            ' With no row selected this is Nothing and the handler does nothing. There is no error
            ' trap here, so a selected item of another type makes CType throw.
            Dim olistaCasos As Cylarel.Midetec.Aplicacion.ValriRia.cls_ZES_FO_EXPED = CType(Me.dtgUltimosPedidos.SelectedItem, Cylarel.Midetec.Aplicacion.ValriRia.cls_ZES_FO_EXPED)

            If olistaCasos IsNot Nothing Then

                Dim oCaso As New ClassLibraryAlroza.EntidadesAlroza.clsCASOMedCare

                Utilidades.TraduceCasoDesdeZES_FO_EXPED(oCaso, olistaCasos)
                Me.DataContext.RecargaCasoDesdeCasos(oCaso)

                ' Workflow 1 is used for CylarelMediCare and 3 for CylarelMediCareOFT. With neither flag
                ' set, the case is reloaded but the view does not change.
                If Model.ModelLocator.GetInstance().bParamEsCylarelMediCare Then

                    Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare").DataContext.ChangeWorkFlow(1)

                ElseIf Model.ModelLocator.GetInstance().bParamEsCylarelMediCareOFT Then

                    Utilidades.GetTopParent(Me, "MainViewCYLARELMediCare").DataContext.ChangeWorkFlow(3)

                End If

                ' The event is marked handled only when a case was actually reloaded.
                e.Handled = True

            End If

        End Sub

        Private Sub btnEstado_ToolTipOpening(sender As Object, e As System.Windows.Controls.ToolTipEventArgs)


            ' sender is Object, so DataContext is read late-bound.
            Dim oCasoCabecera = CType(sender.DataContext, ClassLibraryAlroza.Estructuras.clsZLISTPEDIDOS)

            ' Like treats the header's REF_PEDIDO as a pattern, so wildcard characters such as *
            ' or ? in it match more than one reference. Matching routes are sorted by LENTE.
            Dim oRutaCaso = (From ruta As ClassLibraryAlroza.Estructuras.clsZRUTAPEDIDOS In Model.ModelLocator.GetInstance().PedidosListaInicio.listLISTARUTAPEDIDOS
                           Where ruta.REF_PEDIDO Like oCasoCabecera.REF_PEDIDO
                           Order By ruta.LENTE
                           Select ruta).ToList()

            ' creamos el objeto y preguntamos si la longitud es 0
            Dim objetoViewModelRutas = New ViewModel.ViewModelRutas()
            objetoViewModelRutas.ruta = oRutaCaso
            objetoViewModelRutas.FECHA_SRV = oCasoCabecera.FECHA_SRV

            'Null o longitud 0
            If ((Not oRutaCaso Is Nothing) And oRutaCaso.Count > 0) Then
                ' Setting e.Handled in the other branch stops the tooltip from opening when no
                ' route matched.
                sender.ToolTip.DataContext = objetoViewModelRutas

            Else
                e.Handled = True

            End If


        End Sub

    End Class

End Namespace
