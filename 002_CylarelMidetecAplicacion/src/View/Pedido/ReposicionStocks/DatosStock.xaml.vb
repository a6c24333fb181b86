' WPF user control code-behind whose only work is loading its XAML-defined layout.
Option Strict On

Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Componentes

Namespace View.Pedido.ReposicionStocks
Partial Public Class DatosStock
    Inherits UserControl

    ''' <summary>
    ''' Without InitializeComponent, the control's XAML-declared elements would never be created.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

    End Sub

End Class
End Namespace
