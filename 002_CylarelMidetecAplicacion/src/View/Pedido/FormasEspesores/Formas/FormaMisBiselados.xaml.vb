' Code-behind for a WPF form that lists the user's saved bevelled shapes. Each time its visibility
' changes it fills the saved-shape list, but only while that list is empty, and then refreshes the
' brand, model, calibre and bevel lists through the DataContext. Deleting asks for confirmation in
' a popup that shows the current order's brand and model, then calls BorraMiBiselado. The model
' combo enables the delete button only while a real model is selected.
Imports System.Windows.Controls
Imports Cylarel.Midetec.Aplicacion.Model
Imports Cylarel.Midetec.Aplicacion.View.Comun

Namespace View.Pedido.FormasEspesores.Formas
    Public Class FormaMisBiselados
        Private Sub CustomComboBox_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)

        End Sub


        ''' <summary>
        ''' IsVisibleChanged fires on both showing and hiding, so this whole sequence runs both
        ''' ways.
        ''' </summary>
        Private Sub FormaMisBiselados_IsVisibleChanged(ByVal sender As Object, ByVal e As System.Windows.DependencyPropertyChangedEventArgs) Handles Me.IsVisibleChanged
            'Actualizo todos los listados de selección

            If ModelLocator.GetInstance.listaMisBiselados.listFORMAS_CTE.Count = 0 Then
                ' Saved shapes are loaded only while the list is empty; a failed load is reported
                ' to the user (ExcepcionRecuperandoMonturas gives its text through ToString) and the
                ' list refreshes below still run.
                Try
                    DataContext.obtenermisbiselados()
                Catch ex As Exception
                    MsgBox(ex.ToString, vbExclamation)
                End Try

            End If


            ' These four refreshes run on every visibility change, whether the load above was
            ' skipped, succeeded or failed.
            DataContext.refrescalistamarcas()
            DataContext.RefrescaListaMonturaModelos()
            DataContext.refrescalistacalibres()
            DataContext.refrescalistabisel()
        End Sub

        Private Sub BorrarMiBiselado()


            Dim ventanaMensajeError As New PopUpMsgBoxGeneral
            Dim mensaje As String


            ventanaMensajeError.txtTextoMsgBox.Text = Cylarel.Midetec.Aplicacion.Resources.Strings.confirmar_borrar_forma
            ventanaMensajeError.txtTextoMsgBox.Text += Chr(13)
            ' The text becomes the confirmation message, a blank line, then the brand and model
            ' taken from the order's CABFRM.
            ventanaMensajeError.txtTextoMsgBox.Text = ventanaMensajeError.txtTextoMsgBox.Text & Chr(13) & Cylarel.Midetec.Aplicacion.Resources.Strings.marca & ": " & DataContext.pedido.CABFRM.MARCA & Chr(13) & Cylarel.Midetec.Aplicacion.Resources.Strings.modelo & ": " & DataContext.Pedido.CABFRM.MODELO
            ' Only the left (cancel) and right (accept) buttons stay visible.
            ventanaMensajeError.btnCentral.Visibility = Windows.Visibility.Collapsed
            ventanaMensajeError.TituloVentana.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.Atencion
            ventanaMensajeError.btnDcho.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.aceptar
            ventanaMensajeError.btnIzqdo.Content = Cylarel.Midetec.Aplicacion.Resources.Strings.cancelar


            ventanaMensajeError.ShowDialog()
            ' The chosen button is read after ShowDialog returns; only the value "D" leads to the
            ' delete.
            mensaje = ventanaMensajeError.sBotonSeleccionado
            ventanaMensajeError.Close()
            ventanaMensajeError = Nothing

            If mensaje = "D" Then
                'SI ELlIMINO LA FORMA COMPLETO
                Dim i As Integer
                Dim sMsg As String

                sMsg = ""
                ' i starts non-zero, so any result other than 0 after BorraMiBiselado shows sMsg
                ' to the user.
                i = -9

                DataContext.BorraMiBiselado(i, sMsg)
                If i <> 0 Then
                    MsgBox(sMsg, vbExclamation)
                End If

            End If

        End Sub

        Private Sub cmbModelo_SelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs) Handles cmbModelo.SelectionChanged
            ' The placeholder "selecciona" entry and an empty selection both leave delete
            ' disabled.
            If cmbModelo.SelectedItem = Cylarel.Midetec.Aplicacion.Resources.Strings.selecciona Or cmbModelo.SelectedItem Is Nothing Then
                btnBorrar.IsEnabled = False
                Exit Sub
            End If

            btnBorrar.IsEnabled = True
        End Sub
    End Class
End Namespace
