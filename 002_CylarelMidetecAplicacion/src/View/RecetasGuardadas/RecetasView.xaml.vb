Imports System.Windows
Imports System.Windows.Input
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace View.RecetasGuardadas
''' <summary>
''' The Recetas guardadas tab. Its DataContext is the ViewModelRecetas that MainView sets. The
''' first showing searches; later showings redraw the rows, which other screens may have searched
''' again. A double click opens the prescription as an order.
''' </summary>
Partial Public Class RecetasView

    Private bBuscado As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The tab's content loads each time the tab is chosen.
    ''' </summary>
    Private Sub RecetasView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        If Not IsVisible OrElse DataContext Is Nothing Then Exit Sub
        If Not bBuscado Then
            bBuscado = True
            DataContext.fBuscarRecetas()
        Else
            DataContext.OnPropertyChanged("listRECETAS")
        End If
        dtgBuscarRecetas.Items.Refresh()
    End Sub

    Private Sub dtgBuscarRecetas_MouseDoubleClick(sender As Object, e As MouseButtonEventArgs)
        Dim fila As clsZSS_RCTA_HD = TryCast(dtgBuscarRecetas.SelectedItem, clsZSS_RCTA_HD)
        If fila IsNot Nothing Then DataContext.AbrirReceta(fila)
    End Sub

End Class
End Namespace
