' Lets the user drag the window by its bar; Continue closes it with a True dialog result and
' Cancel with False, for the ShowDialog caller to read.
Namespace View.Pedido.SegundaGafa
Public Class SegundoEncargoMonturasLentes

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' A False DialogResult closes the window, and ShowDialog returns False to the caller.
        Me.DialogResult = False
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.DialogResult = True
    End Sub

End Class
End Namespace
