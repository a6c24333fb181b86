' Dragging the app bar moves this window, and it closes with a DialogResult of False from the
' close button or True from cerrarVentana.
Namespace View.ConfiguracionFFS.DetalleOMA
Partial Public Class DetalleOMAWindow

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        e.Handled = True
        Me.DialogResult = False
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cerrarVentana()
        Me.DialogResult = True
        Me.Close()
    End Sub

End Class
End Namespace
