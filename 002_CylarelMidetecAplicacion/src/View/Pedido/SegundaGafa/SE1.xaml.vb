Namespace View.Pedido.SegundaGafa
''' <summary>
''' Layout is XAML only; one radio group, with saving the prescription checked by default.
''' </summary>
Public Class SE1

End Class
End Namespace
