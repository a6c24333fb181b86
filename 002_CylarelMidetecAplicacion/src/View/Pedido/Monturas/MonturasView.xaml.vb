Imports System.Windows

Namespace View.Pedido.Monturas
Partial Public Class MonturasView
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The markup holds only an empty Grid, so construction just loads that layout.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

End Class
End Namespace
