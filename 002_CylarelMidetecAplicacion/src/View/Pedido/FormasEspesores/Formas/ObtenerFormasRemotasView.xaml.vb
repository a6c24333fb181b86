' Dialog code-behind that drags the window and, on cancel, clears the selection before closing.
Imports System.Windows
Imports System.Windows.Input


Namespace View.Pedido.FormasEspesores.Formas

Public Class ObtenerFormasRemotasView


    Private Sub Anular(ByVal sender As Object, ByVal e As RoutedEventArgs)
        ' DataContext is typed Object, so this late-bound property is resolved at runtime, and the
        ' cleared value remains on the view model after closing.
        DataContext.selectedforma = Nothing
        Me.Close()
    End Sub

    Private Sub MoverVentana(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Me.DragMove()
    End Sub

End Class
End Namespace
