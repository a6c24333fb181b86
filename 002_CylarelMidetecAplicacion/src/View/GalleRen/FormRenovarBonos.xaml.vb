' Code-behind for the bonus renewal window: it builds the XAML content and passes the window's
' data context down to the inner renewal view.
Imports System.Data.SqlClient
Imports System.Net.Mail

Namespace View.GalleRen
''' <summary>
''' Lógica de interacción para FormRenovarBonos.xaml
''' </summary>
Partial Public Class FormRenovarBonos

    Public Sub New()
        InitializeComponent()
        viewRenovarBonos.DataContext = Me.DataContext
    End Sub

    Private Sub Bonos_Loaded(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs) Handles Me.Loaded
    End Sub

End Class
End Namespace
