' Email dialog driven by the ViewModelPopupMail in its DataContext: on load it focuses the address
' box and sets the layout from Mail.Tipo.
Imports System.Windows.Controls

Namespace View.Comun
Public Class PopupMail

    Dim popupViewModel As ViewModel.ViewModelPopupMail

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        popupViewModel = Me.DataContext
        txtEmail.Focus()
        ' Tipo 1 locks the subject; any other value hides the template and shrinks the window to
        ' 300.
        If popupViewModel.Mail.Tipo = 1 Then
            txtAsunto.IsEnabled = False
        Else
            txtPlantilla.Visibility = Visibility.Collapsed
            Me.Height = 300
        End If
    End Sub

    Private Sub Grid_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As RoutedEventArgs)
        ' The X button. Enviar closes through the view model's RequestClose.
        Me.DialogResult = True
    End Sub

End Class
End Namespace
