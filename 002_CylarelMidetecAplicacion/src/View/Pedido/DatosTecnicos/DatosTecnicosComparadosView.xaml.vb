' Hosts the compared technical-data view, whose OpenMasInfo handler passes the url_mas_informacion
' resource string to Process.Start for the system to open.
Imports System.Windows.Controls

Namespace View.Pedido.DatosTecnicos
    Partial Public Class DatosTecnicosComparadosView
        Inherits UserControl

        Public Sub New()

            MyBase.New()
            Me.InitializeComponent()

        End Sub

        Private Sub OpenMasInfo(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
            Process.Start(Global.Cylarel.Midetec.Aplicacion.Resources.Strings.url_mas_informacion)
        End Sub

    End Class
End Namespace
