' Backs a draggable pop-up news window whose accept button always closes it with a positive dialog
' result. When the checkbox is ticked, it first passes the current news number to the client
' service and clears the news from the shared sales-area model on success.
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Servicios
Imports Cylarel.Midetec.Aplicacion.Modulos
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.ClassLibraryAlroza

Namespace View.Inicio
Partial Public Class NoticiaEmergenteView

    Private Sub MoverVentana(ByVal sender As Object, ByVal e As System.Windows.Input.MouseButtonEventArgs)
        Me.DragMove()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        ' IsChecked is a nullable Boolean, and an unchecked or null state skips the service call
        ' entirely.
        If cbxMostrarMensaje.IsChecked Then
            ' If the service call throws, this stays -10 and csError holds the exception message.
            Dim icodError As Integer = -10
            Dim csError = ""
            Try
                icodError = ServicioClientes.ModificarNoticiaEmergente(ModelLocator.GetInstance().AreaVenta, ModelLocator.GetInstance().AreaVenta.noticiaEmergente.oObjetoACargar.NUMNOTICIA, csError)
            Catch ex As Exception
                csError = ex.Message
            End Try

            If icodError = GenericError.NO_ERROR Then
                ' The news is cleared from the model only after a successful call, so a failed
                ' call leaves it in place.
                ModelLocator.GetInstance().AreaVenta.noticiaEmergente = Nothing
            Else
                MsgBox("Error: " + csError)
            End If
        End If
        ' This runs whether or not the update succeeded, so the window closes even after an error
        ' message.
        Me.DialogResult = True
    End Sub

    Private Sub NoticiaEmergenteView_Loaded(sender As Object, e As System.Windows.RoutedEventArgs) Handles Me.Loaded

    End Sub
End Class
End Namespace
