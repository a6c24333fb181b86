Imports System.Windows.Controls

Namespace View.Pedido.DatosBasicos
    Partial Public Class OpcionesColor
        Inherits UserControl

        ''' <summary>
        ''' InitializeComponent loads the XAML and assigns the named radio buttons, which are
        ''' Nothing before this call.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
        End Sub

        ''' <summary>
        ''' The checked options go to the order, where the colour label reads them: tone "C"
        ''' lighter, "O" darker, "I" unchanged; gradient height "1" 10 mm, "5" 5 mm, "I" unchanged.
        ''' </summary>
        Private Sub rdbTono_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbTonoMasClaro.Checked, rdbTonoMasOscuro.Checked, rdbTonoIgual.Checked
            If sender Is rdbTonoMasClaro Then DataContext.pedido.OpcionTonoColor = "C"
            If sender Is rdbTonoMasOscuro Then DataContext.pedido.OpcionTonoColor = "O"
            If sender Is rdbTonoIgual Then DataContext.pedido.OpcionTonoColor = "I"
        End Sub

        Private Sub rdbAltura_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbAltura10.Checked, rdbAltura5.Checked, rdbAlturaSinModificar.Checked
            If sender Is rdbAltura10 Then DataContext.pedido.OpcionAlturaGradal = "1"
            If sender Is rdbAltura5 Then DataContext.pedido.OpcionAlturaGradal = "5"
            If sender Is rdbAlturaSinModificar Then DataContext.pedido.OpcionAlturaGradal = "I"
        End Sub

    End Class
End Namespace
