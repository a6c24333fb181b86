Imports System.Windows.Controls.Primitives

Namespace View.Comun
Public Class PopupElegirCliente_Destinatario
    Inherits System.Windows.Window

    ''' <summary>
    ''' Starts as an empty instance, so a window closed without a pick still returns an object
    ''' rather than Nothing.
    ''' </summary>
    Public Property cliente As New ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA
    Public Property lista As New List(Of ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA)
#Region "Eventos"

    Private Sub Grid_MouseLeftButtonDown(sender As Object, e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
        ' Closing this way also reports True.
        Me.DialogResult = True
    End Sub

#End Region

#Region "Metodos"

    Private Sub Button_Click(sender As Object, e As RoutedEventArgs)
        If Me.cmbCliente.SelectedItem IsNot Nothing Then
            Me.cliente = DirectCast(Me.cmbCliente.SelectedItem, ClassLibraryAlroza.Estructuras.clsZES_DEST_MCIA)
            Me.DialogResult = True
        End If

        ' A checked cbxSolicitante closes the window with True even when no client is selected,
        ' leaving cliente as its previous value; an unset (null) IsChecked counts as not checked.
        If cbxSolicitante.IsChecked Then Me.DialogResult = True

    End Sub

    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)

    End Sub

#End Region

End Class
End Namespace
