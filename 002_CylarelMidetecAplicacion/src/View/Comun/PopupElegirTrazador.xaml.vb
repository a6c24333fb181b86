Imports System.Windows.Controls.Primitives

Namespace View.Comun
Public Class PopupElegirTrazador
    Inherits System.Windows.Window

    ''' <summary>
    ''' Starts as an empty instance, which is what the caller gets back if the close button ends the
    ''' dialog with True.
    ''' </summary>
    Public Property trazador As New INFO_AGENTESTRAZADOR
    Public Property lista As New List(Of INFO_AGENTESTRAZADOR)
#Region "Eventos"

    Private Sub Grid_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        Me.DialogResult = True
    End Sub


#End Region

#Region "Metodos"

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        ' Unlike the close button, this button reports a missing selection: trazador becomes
        ' Nothing and DialogResult becomes False.
        If Me.cmbTrazador.SelectedItem IsNot Nothing Then
            Me.trazador = DirectCast(Me.cmbTrazador.SelectedItem, INFO_AGENTESTRAZADOR)
            Me.DialogResult = True
        Else
            Me.trazador = Nothing
            Me.DialogResult = False
        End If
    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        ' Bound only on load, so lista has to be filled before the window is shown.
        cmbTrazador.ItemsSource = lista
    End Sub

#End Region

End Class
End Namespace
