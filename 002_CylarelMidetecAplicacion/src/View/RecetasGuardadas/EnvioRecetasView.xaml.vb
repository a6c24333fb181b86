Imports System.Windows
Imports Cylarel.Midetec.ClassLibraryAlroza.Estructuras

Namespace View.RecetasGuardadas
''' <summary>
''' Asks where the ticked prescriptions go (one of the customer's recipients) and with what
''' observations, for ViewModelPedido.EnviarReceta. Closed any way but Enviar, ANULADO stays True.
''' </summary>
Partial Public Class EnvioRecetasView

    Public ANULADO As Boolean = True
    Public DESTINATARIO As String = ""
    Public OBSERVACIONES As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub btnEnviar_Click(sender As Object, e As RoutedEventArgs)
        Dim oDestinatario As clsZES_DEST_MCIA = TryCast(cmbDestinatario.SelectedItem, clsZES_DEST_MCIA)
        If oDestinatario Is Nothing Then
            MsgBox(Aplicacion.Resources.Strings.envio_recetas_ningun_destinatario, MsgBoxStyle.Exclamation, Aplicacion.Resources.Strings.recetas_envio)
            Exit Sub
        End If
        DESTINATARIO = oDestinatario.CLIENTE
        OBSERVACIONES = txtObservaciones.Text
        ANULADO = False
        DialogResult = True
    End Sub

End Class
End Namespace
