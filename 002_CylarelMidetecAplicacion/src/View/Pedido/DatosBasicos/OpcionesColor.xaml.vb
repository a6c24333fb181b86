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

    End Class
End Namespace
