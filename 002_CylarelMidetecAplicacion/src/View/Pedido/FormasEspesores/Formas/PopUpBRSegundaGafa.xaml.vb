Imports Cylarel.Midetec.Aplicacion.Componentes

Namespace View.Pedido.FormasEspesores.Formas
Public Class PopUpBRSegundaGafa
    Inherits System.Windows.Window

    Private Model As Model.ModelLocator

    Private Function btnCancelar_Click() As Object
        DialogResult = False
        Close()
        Return True
    End Function

    Private Function btnContinuar_Click() As Object
        DialogResult = True
        Close()
        Return True
    End Function

    Private Sub appBar_MouseLeftButtonDown(ByVal sender As System.Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        DragMove()
    End Sub


    Private Sub PopUpBRSegundaGafa_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
        If Model.listaMarcaMonturasSegundaGafa.Count = 0 Then
            DataContext.CargaMonturasSegundaGafa()
        End If
        cmbSegundaGafaMarca.IsEnabled = True
    End Sub

    Public Sub New()
        InitializeComponent()
        Model = Cylarel.Midetec.Aplicacion.Model.ModelLocator.GetInstance()
    End Sub
End Class
End Namespace
