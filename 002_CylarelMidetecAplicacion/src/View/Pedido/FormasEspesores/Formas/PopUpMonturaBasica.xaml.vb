' Popup window for choosing a frame type: it records OK in oDialogResult when accepted and None
' when closed or cancelled, then closes itself. Both a change of the frame-type selection and the
' accept button's Loaded event call AdaptaAlturaFormulario, but only once the window is visible.
' That method sizes the window, and shows or hides a warning, according to the selected item.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Namespace View.Pedido.FormasEspesores.Formas

Partial Public Class PopUpMonturaBasica
    Inherits System.Windows.Window
    ''' <summary>
    ''' Until a button handler assigns it, this holds the enum's default, None.
    ''' </summary>
    Public oDialogResult As System.Windows.Forms.DialogResult


    Private Sub Window_Loaded(sender As Object, e As System.Windows.RoutedEventArgs)
    End Sub
    Private Sub Grid_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)

    End Sub
    Private Sub btnClose_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.oDialogResult = System.Windows.Forms.DialogResult.None
        Me.Close()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As System.Windows.RoutedEventArgs)
        Me.oDialogResult = System.Windows.Forms.DialogResult.None
        Me.Close()
    End Sub
    Private Sub MoverVentana(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        ' DragMove only works while the left mouse button is held, so it belongs on a
        ' left-button-down event.
        Me.DragMove()
    End Sub

    Private Sub CustomComboBox_SelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

    End Sub
    Private Sub btnAceptar_Click(sender As Object, e As System.Windows.RoutedEventArgs) Handles btnAceptar.Click
        ' Accept stores OK, which stays distinct from
        ' None so a caller checking for OK will match it.
        Me.oDialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbTipoMontura_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles cmbTipoMontura.SelectionChanged
        'Si el formulario no está siendo mostrado, salimos y no hacemos nada
        If Not Me.IsVisible Then
            Exit Sub
        End If
        AdaptaAlturaFormulario()
    End Sub

    Private Sub btnAceptar_Loaded(sender As Object, e As RoutedEventArgs) Handles btnAceptar.Loaded
        'Si el formulario no está siendo mostrado, salimos y no hacemos nada
        If Not Me.IsVisible Then
            Exit Sub
        End If
        ' On first display this is where the initial height gets set, since selection changes
        ' before the window is visible are ignored.
        AdaptaAlturaFormulario()
    End Sub
    Private Sub AdaptaAlturaFormulario()
        ' With nothing selected the window keeps 300 high and the combo is re-enabled.
        If Me.cmbTipoMontura.SelectedItem Is Nothing Then
            Me.Height = 300
            Me.cmbTipoMontura.IsEnabled = True
        Else
            ' SelectedItem is an Object, so id is read late-bound. For example, id "N" gives
            ' height 300 and shows the warning, while any other id gives 200 and collapses it.
            If Me.cmbTipoMontura.SelectedItem.id = "N" Then
                Me.Height = 300
                Me.txtAvisoRanurada1.Visibility = Visibility.Visible
            Else
                Me.Height = 200
                Me.txtAvisoRanurada1.Visibility = Visibility.Collapsed
            End If
        End If
    End Sub
End Class
End Namespace
