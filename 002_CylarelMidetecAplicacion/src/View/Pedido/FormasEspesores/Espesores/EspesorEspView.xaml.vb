Imports System.Windows
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Componentes
Imports Cylarel.Midetec.Aplicacion.Model
Namespace View.Pedido.FormasEspesores.Espesores
Partial Public Class EspesorEspView
    Inherits UserControl

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
    End Sub

    Private Sub btnAtras_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        ' Only hides this panel so the selection screen shows again; entered values are not
        ' cleared.
        Visibility = Windows.Visibility.Collapsed
    End Sub
End Class
End Namespace
