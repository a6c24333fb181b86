' A DataGridTextColumn subclass whose only addition is a settable string property, backed by a
' field that starts as Nothing.
Namespace View.Pedido.BlankRange
Public Class DataGridTextColumnNova
    Inherits Microsoft.Windows.Controls.DataGridTextColumn

    Private _sDefaultValue As String = Nothing


    Public Property sDefaultValue() As String
        Get
            Return _sDefaultValue
        End Get
        Set(ByVal value As String)
            Me._sDefaultValue = value
        End Set
    End Property

End Class
End Namespace
