Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace ViewModel
''' <summary>
''' What the route tooltip (View.Comun.RutaView) shows for one order: its route steps, the
''' service date and the customer's arrival date and time. A date before 2000 counts as unset.
''' Filled by the order lists' ToolTipOpening handlers.
''' </summary>
Public Class ViewModelRutas

    Public Property ruta As List(Of clsZRUTAPEDIDOS)
    Public Property FECHA_SRV As Date
    Public Property FR_LLEGADA_CTE As Date
    Public Property HR_LLEGADA_CTE As String

End Class
End Namespace
