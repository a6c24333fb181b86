' Dialog window code-behind: dragging the bar moves the window, and each button closes it with a
' result.
Imports System.Windows
Imports System.Windows.Controls

Namespace View.Pedido.FormasEspesores.Biseles
    Public Class MainBiselEspecial

        Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
            DragMove()
        End Sub


        Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Setting DialogResult closes a window opened with ShowDialog, which then returns
            ' False.
            DialogResult = False
        End Sub

        Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' ShowDialog then returns True to its caller.
            DialogResult = True
        End Sub

    End Class
End Namespace
