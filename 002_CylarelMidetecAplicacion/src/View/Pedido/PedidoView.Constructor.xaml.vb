' The constructor copies styles from template controls into the shared ModelLocator singleton and
' loads the error-format table through ServicioPedidos. The other handlers toggle the basket
' expander, set or clear every basket row's SERVICIO flag, show a dialog with the pickup
' conditions, record the alert expander's state in ModelLocator, and switch the layout between
' classic and quick order. State is shared through ModelLocator.GetInstance() and through the
' late-bound DataContext, whose members are resolved by name at run time.
Imports System.Printing
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Markup
Imports System.Windows.Media.Effects
Imports System.Windows.Media.Media3D
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.DAO
Imports Cylarel.Midetec.Aplicacion.Helpers
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.View.Comun
Imports Cylarel.Midetec.Aplicacion.View.Pedido.FormasEspesores
Imports Cylarel.Midetec.Aplicacion.View.Pedido.DatosBasicos

Namespace View.Pedido
    Partial Public Class PedidoView
        Inherits System.Windows.Controls.UserControl

#Region "Cesta"
        ''' <summary>
        ''' Each mouse event on the basket panel flips viewCesta between expanded and collapsed.
        ''' </summary>
        Private Sub verCestaPedidosStackPanel(sender As Object, e As MouseButtonEventArgs)
            viewCesta.IsExpanded = Not viewCesta.IsExpanded
        End Sub

        ''' <summary>
        ''' Each row is reached by late binding, so every item in the grid must expose a writable
        ''' SERVICIO member or the assignment fails at run time.
        ''' </summary>
        Private Sub MasiveSelect()
            Dim oFila As Object
            If Not dtgCestaPedidos.Items Is Nothing Then
                For Each oFila In dtgCestaPedidos.Items
                    oFila.SERVICIO = True
                Next
            End If
        End Sub

        ''' <summary>
        ''' Mirror of MasiveSelect: clears SERVICIO on every row.
        ''' </summary>
        Private Sub MasiveUnSelect()
            Dim oFila As Object
            If Not dtgCestaPedidos.Items Is Nothing Then
                For Each oFila In dtgCestaPedidos.Items
                    oFila.SERVICIO = False
                Next
            End If
        End Sub

        Private Sub HyperLinjkLeerCondiciones()
            Dim oDialogo As New PopUpMsgBoxGeneral
            Dim oVentana As Object

            With oDialogo
                .txtTextoMsgBox.Text = My.Resources.Strings.texto_acepta_condiciones_recogida
                .Width = 400
                ' Height grows by 25 units for every 50 characters, so 400 characters give 200 and
                ' 600 give 300; the empty-string concatenation makes a null text count as length
                ' 0.
                .Height = ("" & .txtTextoMsgBox.Text).Length / 50 * 25
                ' Only a dialog taller than 200 resizes the text box, leaving 100 units for the
                ' rest of the dialog, so the 600-character case gets a 200-unit text box.
                If .Height > 200 Then
                    .txtTextoMsgBox.Height = .Height - 100
                End If
                .btnCentral.Visibility = Windows.Visibility.Visible
                .btnDcho.Visibility = Windows.Visibility.Collapsed
                .btnIzqdo.Visibility = Windows.Visibility.Collapsed
                .btnCentral.Content = My.Resources.Strings.aceptar
            End With

            ' The owner is the first visible window in Application.Current.Windows; any exception
            ' is swallowed, so the dialog still opens, just without an owner.
            Try
                For Each oVentana In System.Windows.Application.Current.Windows
                    If oVentana.isvisible Then
                        oDialogo.Owner = oVentana
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            ' ShowDialog blocks until the user closes the dialog.
            oDialogo.ShowDialog()
        End Sub
#End Region

        ''' <summary>
        ''' Expanding and collapsing record the alert state in ModelLocator so other code can read
        ''' it.
        ''' </summary>
        Private Sub viewAlert_Collapsed(sender As Object, e As System.Windows.RoutedEventArgs) Handles viewAlert.Collapsed
            ModelLocator.GetInstance().AlertIsExpanded = False
            Me.DataContext.ShowDatosAdicionales = CBool(Me.DataContext.showDatosAdicionales)
        End Sub
        Private Sub viewAlert_Expanded(sender As Object, e As System.Windows.RoutedEventArgs) Handles viewAlert.Expanded
            ModelLocator.GetInstance().AlertIsExpanded = True
            Me.DataContext.ShowDatosAdicionales = CBool(Me.DataContext.showDatosAdicionales)
        End Sub

        Public Sub New()
            InitializeComponent()

            Try

                ' The styles come from template controls declared in the view's markup and are
                ' stored on the singleton for reuse. An exception stops the remaining assignments
                ' without any report.
                ModelLocator.GetInstance().oStyle_txtCylarel = Me.TXT_para_estilo.Style
                ModelLocator.GetInstance().oStyle_txtCylarel_Error = Me.TXT_para_estilo_Error.Style
                ModelLocator.GetInstance().oStyle_numStepper_Error = Me.NumStepper_para_estilo_Error.Style
                ModelLocator.GetInstance().oStyle_numStepper = Me.NumStepper_para_estilo.Style
                ModelLocator.GetInstance().oStyle_ComboBox = Me.ComboBox_para_estilo.Style
                ModelLocator.GetInstance().oStyle_ComboBox_Error = Me.ComboBox_para_estilo_Error.Style
                ModelLocator.GetInstance().oStyle_AutoComboBox = Me.AutoComboBox_para_estilo.Style
                ModelLocator.GetInstance().oStyle_AutoComboBox_Error = Me.AutoComboBox_para_estilo_Error.Style
            Catch ex As Exception
            End Try

            Dim oResultado As Enumeraciones.eErrores
            Dim odtTabla As DataTable

            Try

                oResultado = Enumeraciones.eErrores.enumERROR

                Dim otxtmensajeError As String = ""
                Dim otxtinstruccion As String = ""

                Try
                    ' On success the returned table is stored as oTablaFormatoErrores. An
                    ' exception is written to the event log with its message, and that table
                    ' assignment is skipped.
                    oResultado = ServicioPedidos.BuscarTablaOMAErrores(odtTabla, otxtmensajeError, otxtinstruccion)
                    ModelLocator.GetInstance().oTablaFormatoErrores = odtTabla
                Catch ex As Exception
                    LogAlroza.EscribirEventLog("Error al leer ERRORES_OMA:" & ex.Message, "")
                End Try
            Catch ex As Exception

            End Try

        End Sub

#Region "Pedido Rapido"
        ''' <summary>
        ''' Only the classic radio's Checked and Unchecked drive the layout and the saved setting
        ''' ("C" or "R"), which the view model keeps for the next load. The quick-order handlers are
        ''' empty.
        ''' </summary>
        Private Sub rdbPedidoClasico_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles rdbPedidoClasico.Checked

            ' Classic mode shows the basket and its send panel and hides the quick-send button.
            Me.stckCesta.Visibility = Windows.Visibility.Visible
            Me.btnEnviarRapido.Visibility = Windows.Visibility.Hidden
            Me.stkEnviarPedido.Visibility = Windows.Visibility.Visible
            Me.viewCesta.Visibility = Windows.Visibility.Visible

            ''guardar valor radio pedido rapido en CONFIGURAICON
            ConfiguracionDAO.updatePEDIDORAPIDO("C")
            Me.DataContext.PedidoRapidoClasico = "C"

        End Sub

        Private Sub rdbPedidoClasico_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs) Handles rdbPedidoClasico.Unchecked

            ' Unchecking the classic radio is what puts the view in quick mode. Hidden, unlike
            ' Collapsed, keeps the controls' layout space. The setting is saved as "R".
            Me.stckCesta.Visibility = Windows.Visibility.Hidden
            Me.btnEnviarRapido.Visibility = Windows.Visibility.Visible
            Me.stkEnviarPedido.Visibility = Windows.Visibility.Hidden
            Me.viewCesta.Visibility = Windows.Visibility.Hidden

            ''guardar valor radio pedido rapido en CONFIGURAICON
            ConfiguracionDAO.updatePEDIDORAPIDO("R")
            Me.DataContext.PedidoRapidoClasico = "R"

        End Sub


        Private Sub rdbPedidoRapido_Checked(sender As System.Object, e As System.Windows.RoutedEventArgs) Handles rdbPedidoRapido.Checked
        End Sub

        Private Sub rdbPedidoRapido_Unchecked(sender As Object, e As System.Windows.RoutedEventArgs) Handles rdbPedidoRapido.Unchecked
        End Sub

#End Region

    End Class

End Namespace
