' Window code-behind that lets the user drag the window with the mouse and closes it on cancel.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Media.Effects

Namespace View.Pedido.FormasEspesores.Formas
Public Class GuardarBiseladoView

    Private Sub MoverVentana(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        ' DragMove works only while the left mouse button is held down, otherwise it throws.
        Me.DragMove()
    End Sub

    Private Sub Anular(ByVal sender As Object, ByVal e As RoutedEventArgs)
        Me.Close()
    End Sub


End Class
End Namespace
