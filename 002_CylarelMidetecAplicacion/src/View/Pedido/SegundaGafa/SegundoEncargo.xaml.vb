' Lets the user drag this window by its bar and close it, returning confirm or cancel as the
' ShowDialog result to the caller.
Namespace View.Pedido.SegundaGafa
Public Class SegundoEncargo

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        Me.DialogResult = False
    End Sub

    Private Sub btnContinuar_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Setting DialogResult closes a window opened with ShowDialog, which then returns this
        ' value.
        Me.DialogResult = True
    End Sub

End Class
End Namespace
