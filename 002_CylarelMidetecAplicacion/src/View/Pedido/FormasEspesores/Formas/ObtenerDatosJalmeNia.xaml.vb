' Dialog code-behind that drags the window on a mouse press and closes it on cancel.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Effects

Namespace View.Pedido.FormasEspesores.Formas
Public Class ObtenerDatosJalmeNia

    Private Sub Anular(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub

    Private Sub MoverVentana(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ' DragMove returns once the drag ends and throws unless the left button is down.
        Me.DragMove()
    End Sub

End Class
End Namespace
