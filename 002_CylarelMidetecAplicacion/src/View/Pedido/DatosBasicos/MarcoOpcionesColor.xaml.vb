' Code-behind for a dialog window that the user drags by its bar and closes with one of two
' buttons. Each button sets DialogResult, so the caller of ShowDialog receives False or True.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Windows.Media.Animation
Imports Cylarel.Midetec.Aplicacion.Properties
Imports AlroZawork5
Imports Cylarel.Midetec.Aplicacion.EventModel

Namespace View.Pedido.DatosBasicos
    Partial Public Class MarcoOpcionesColor
        Sub New()
            ' InitializeComponent() se llama para inicializar los componentes definidos en XAML. agregue cualquier otra inicialización después de la llamada a InitializeComponent().
            Me.InitializeComponent()
        End Sub

#Region "Propiedades Interface"

#End Region

#Region "Metodos Interface"
        Private Sub appBar_MouseLeftButtonDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)

            ' DragMove needs the left button held, which this MouseLeftButtonDown handler
            ' guarantees.
            Me.DragMove()

        End Sub
        Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            ' Assigning DialogResult closes a window opened with ShowDialog.
            Me.DialogResult = False
        End Sub
        Private Sub btnContinuar_Click(ByVal sender As Object, ByVal e As RoutedEventArgs)
            Me.DialogResult = True
        End Sub
#End Region

    End Class
End Namespace
