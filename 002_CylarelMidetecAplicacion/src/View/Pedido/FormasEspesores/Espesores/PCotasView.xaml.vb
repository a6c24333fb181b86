Imports System.Windows
Imports System.Windows.Controls

Namespace View.Pedido.FormasEspesores.Espesores
    ''' <summary>
    ''' Lógica de interacción para PCotasView.xaml
    ''' </summary>
    Partial Public Class PCotasView
        Inherits UserControl

        Sub New()

            ' Llamada necesaria para el diseñador.
            InitializeComponent()

            ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        End Sub

        ''' <summary>
        ''' Only collapses this control, so it stays loaded and keeps its values until the parent
        ''' shows it again.
        ''' </summary>
        Private Sub btnAtras_Click(sender As Object, e As System.Windows.RoutedEventArgs)
            Me.Visibility = Visibility.Collapsed
        End Sub
    End Class
End Namespace
