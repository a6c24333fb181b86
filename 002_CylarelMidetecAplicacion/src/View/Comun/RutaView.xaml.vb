' Shows or hides two date boxes from the bound ViewModelRutas: each date is shown only when its
' year is 2000 or later. The same check runs on DataContextChanged and on Loaded.
Imports System.Windows
Imports Cylarel.Midetec.Aplicacion.ViewModel

Namespace View.Comun

Public Class RutaView
    Private Sub RutaView_DataContextChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
        Dim _VMR As ViewModelRutas = DataContext
        ' A year below 2000, such as an unset DateTime with year 1, counts as having no date.
        If _VMR.FECHA_SRV.Year < 2000 Then
            fechaBox.Visibility = Visibility.Collapsed
        Else
            fechaBox.Visibility = Visibility.Visible
        End If

        If _VMR.FR_LLEGADA_CTE.Year < 2000 Then
            fechaLlegadaRealBox.Visibility = Visibility.Collapsed
        Else
            fechaLlegadaRealBox.Visibility = Visibility.Visible
        End If
    End Sub

    Private Sub RutaView_Loaded(sender As Object, e As RoutedEventArgs) Handles Me.Loaded
        Dim _VMR As ViewModelRutas = DataContext
        ' Returns when no view model is bound yet.
        If _VMR Is Nothing Then Return
        If _VMR.FECHA_SRV.Year < 2000 Then
            fechaBox.Visibility = Visibility.Collapsed
        Else
            fechaBox.Visibility = Visibility.Visible
        End If

        If _VMR.FR_LLEGADA_CTE.Year < 2000 Then
            fechaLlegadaRealBox.Visibility = Visibility.Collapsed
        Else
            fechaLlegadaRealBox.Visibility = Visibility.Visible
        End If
    End Sub

End Class
End Namespace
