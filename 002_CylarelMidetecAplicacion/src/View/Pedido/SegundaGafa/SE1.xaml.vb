Namespace View.Pedido.SegundaGafa
''' <summary>
''' One radio group, with saving the prescription checked by default. The checked option is the
''' step anadirEncargo runs once the dialog is confirmed: "G" save the prescription, "R" send for
''' review, "E" send the order.
''' </summary>
Public Class SE1

    Private Sub rdbOpcion_Checked(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles rdbGuardarReceta.Checked, rdbEnviarRevision.Checked, rdbEnviarPedido.Checked
        If sender Is rdbGuardarReceta Then Model.ModelLocator.GetInstance().PasoSegundaReceta = "G"
        If sender Is rdbEnviarRevision Then Model.ModelLocator.GetInstance().PasoSegundaReceta = "R"
        If sender Is rdbEnviarPedido Then Model.ModelLocator.GetInstance().PasoSegundaReceta = "E"
    End Sub

End Class
End Namespace
