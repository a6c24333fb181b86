Imports System.Windows

Namespace View.Pedido.FormasEspesores
Partial Public Class Visor
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Until InitializeComponent runs, visorwidget is Nothing, so use the lens painter only after
    ''' that call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

End Class
End Namespace
