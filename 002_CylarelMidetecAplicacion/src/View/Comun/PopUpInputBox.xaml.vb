' Modal text-entry dialog that focuses its text box on load, can be dragged by its grid, and
' reports accept or cancel through DialogResult.
Imports System.Windows.Controls

Namespace View.Comun
Class PopUpInputBox

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        txtAEntrar.Focus()
    End Sub

    Private Sub Grid_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnCancelar_Click(sender As Object, e As RoutedEventArgs)
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As RoutedEventArgs)
        ' Setting DialogResult closes a window opened with ShowDialog.
        Me.DialogResult = True
    End Sub
End Class
End Namespace
