Imports System.Windows.Input
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.ViewModel

Namespace View.Comun
    ''' <summary>
    ''' Interaction logic for PopupRegistrarEmail.xaml
    ''' </summary>
    Partial Public Class PopupRegistrarEmail

        Private viewModel As New ViewModelPopupRegistrarEmail

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        End Sub
        Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
            ' The instance created at field initialisation is replaced by whatever DataContext
            ' holds when the window loads.
            Me.viewModel = Me.DataContext

            ' Focus is set in Loaded so the address can be typed at once.
            Me.txtEmail.Focus()

        End Sub
        Private Sub Grid_MouseLeftButtonDown(sender As Object, e As MouseButtonEventArgs)
            DragMove()
        End Sub

    End Class

End Namespace
